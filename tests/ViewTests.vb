Imports System.Globalization
Imports RALBETO

''' <summary>
''' One test per view: rows go into a fresh database, the view is filled through its adapter
''' with the parameters the adapter takes (one row that must not match included), a second page
''' comes through FillPage, and the view's reader is opened with the same parameters.
''' </summary>
Public Class ViewTests

    ''' <summary>One column of a filled table, as text, in row order.</summary>
    Private Shared Function Col(table As DataTable, name As String) As String()
        ' Rows keep the order the adapter filled them in, so the assertions check ordering as well
        ' as content. InvariantCulture keeps decimals free of locale separators, and a DBNull cell
        ' becomes an empty string.
        Return table.Rows.Cast(Of DataRow)().Select(Function(r) Convert.ToString(r(name), CultureInfo.InvariantCulture)).ToArray()
    End Function

    ''' <summary>One column of every row a reader returns, as text.</summary>
    Private Shared Function Col(reader As IDataReader, name As String) As String()
        ' Reads the reader to its end, so it can be used only once per Open. The caller still owns
        ' the reader and disposes of it with Using.
        Dim values As New List(Of String)
        While reader.Read()
            values.Add(Convert.ToString(reader(name), CultureInfo.InvariantCulture))
        End While
        Return values.ToArray()
    End Function

    ''' <summary>
    ''' Only the id and name vary. SuburbID and StateID are fixed at 1 without inserting those rows,
    ''' and every other column gets zero or empty text.
    ''' </summary>
    Private Shared Sub Company(db As TestDb, id As Integer, name As String)
        db.Exec("INSERT INTO Company (CompanyID, CompanyName, CompanyTruckRunNo, CompanyDeliveryPriority, CompanyTerminalNo, CompanyPricingLevel, CompanyInactive, CompanyAddress, CompanyWebsite, CompanyCode, SuburbID, StateID) VALUES (@p0, @p1, 0, 0, 0, 0, 0, '', '', '', 1, 1)", id, name)
    End Sub

    ''' <summary>
    ''' A contact of company 1. Only Monday, Tuesday, the inactive and completed flags, and the next
    ''' call time vary; all other weekdays are 0. No contact id is given, so the database assigns
    ''' keys in insertion order, and the tests rely on that order.
    ''' </summary>
    Private Shared Sub Contact(db As TestDb, firstName As String, monday As Integer, tuesday As Integer, inactive As Integer, completed As Integer, Optional nextCall As String = Nothing)
        db.Exec("INSERT INTO CompanyContact (CompanyContactFirstName, CompanyContactMonday, CompanyContactTuesday, CompanyContactInactive, CompanyContactCompleted, CompanyContactAnotherCallDateTime, CompanyContactSunday, CompanyContactWednesday, CompanyContactThursday, CompanyContactFriday, CompanyContactSaturday, CompanyContactLastName, CompanyContactNo, CompanyFaxNo, CompanyEmail, CompanyContactCallTime, CompanyID) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 0, 0, 0, 0, 0, '', '', '', '', '', 1)", firstName, monday, tuesday, inactive, completed, nextCall)
    End Sub

    ''' <summary>A product of type 1 or 2 (Beef, Lamb) in packaging 1; the types and packaging are added on first use.</summary>
    Private Shared Sub Product(db As TestDb, id As Integer, plu As String, description As String, Optional inactive As Integer = 0, Optional typeID As Integer = 1, Optional companyTypeID As Object = Nothing, Optional accounting As String = "")
        ' INSERT OR IGNORE lets every Product call run this line. The first call creates the two
        ' types and the packaging, and later calls leave them as they are.
        db.Exec("INSERT OR IGNORE INTO ProductType VALUES (1, 'Beef'), (2, 'Lamb'); INSERT OR IGNORE INTO ProductPackaging VALUES (1, 'Box')")
        ' Produces "PriceLvl1, PriceLvl2, …, PriceLvl20" for the column list of the insert below.
        Dim prices = String.Join(", ", Enumerable.Range(1, 20).Select(Function(i) "PriceLvl" & i))
        ' The twenty price columns are matched by twenty literal zeros built the same way, so the
        ' two counts must stay equal. companyTypeID is an Object so that a call can leave it as
        ' Nothing.
        db.Exec("INSERT INTO Product (ProductID, ProductPLUCode, ProductDescription, ProductInactive, ProductTypeID, CompanyTypeID, ProductAccountingCode, ProductEANBarcode, ProductWeightBased, ProductPrice, ProductPackagingID, CyhperType, " & prices & ") VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, 0, 0, 1, 1, 'C', " & String.Join(", ", Enumerable.Repeat("0", 20)) & ")", id, plu, description, inactive, typeID, companyTypeID, accounting)
    End Sub

    ''' <summary>An order of company 1 taken by employee 1 (both added on first use), not picked up.</summary>
    Private Shared Sub Order(db As TestDb, id As Integer, no As String, checkout As String, Optional packaged As Integer = 1, Optional pickup As Integer = 0, Optional companyID As Integer = 1)
        ' Employee 1 is inserted or ignored so that any number of orders can refer to it. The
        ' delivery and log tests also depend on this row.
        db.Exec("INSERT OR IGNORE INTO Employee (EmployeeID, EmployeeFirstName, EmployeeLastName, EmployeePositionID) VALUES (1, 'Ann', 'Lee', 1)")
        ' @p2 is bound twice, so OrderedDate always equals the checkout date. All other flags
        ' besides packaged and pickup are 0.
        db.Exec("INSERT INTO Orders (OrderID, OrderNo, OrderCheckoutDate, OrderPackaged, OrderPickup, CompanyID, OrderedDate, OrderNote, OrderDelivery, OrderHalfPackaged, OrderInstructions, OrderInactive, EmployeeID) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p2, '', 0, 0, '', 0, 1)", id, no, checkout, packaged, pickup, companyID)
    End Sub

    Private Shared Sub Line(db As TestDb, orderID As Integer, productID As Integer, price As Decimal, quantity As Decimal, Optional weight As Decimal = 0D, Optional weightBased As Integer = 0, Optional note As String = "")
        db.Exec("INSERT INTO OrdersDetails (OrderID, ProductID, ItemUnitPrice, ItemQuantity, OrderItemQuantity, OrderItemWeight, OrderItemWeightBased, OrderItemNote, InPickingList, OrderItemType, ProductPick, PriceChangeReason) VALUES (@p0, @p1, @p2, @p3, @p3, @p4, @p5, @p6, 0, '', 0, '')", orderID, productID, price, quantity, weight, weightBased, note)
    End Sub

    ''' <summary>
    ''' Five contacts each differ from a listed one by a single setting.
    ''' </summary>
    <Fact>
    Public Sub DailyCallListsTheOpenActiveContactsOfAWeekday()
        Dim db = TestDb.Fresh()
        Company(db, 1, "Acme")
        ' Ann calls on Monday only, Bob on Monday and Tuesday, and Cy on Tuesday only. Di is
        ' completed and Ed is inactive. The fill with 2 expects Ann and Bob, so 2 picks the Monday
        ' column, and Cy, Di and Ed are the rows that must not match.
        Contact(db, "Ann", 1, 0, 0, 0)
        Contact(db, "Bob", 1, 1, 0, 0)
        Contact(db, "Cy", 0, 1, 0, 0)
        Contact(db, "Di", 1, 0, 0, 1)
        Contact(db, "Ed", 1, 0, 1, 0)
        Dim da As New DailyCallDataAdapter(), ds As New DailyCallDataSet(), page As New DailyCallDataSet()
        da.Fill(ds, 2)
        Assert.Equal({"Ann", "Bob"}, Col(ds.CompanyContact, "CompanyContactFirstName"))
        ' Of the two matching rows, starting at 1 with a count of 1 returns only Bob. So the page
        ' start is zero-based.
        da.FillPage(page, 2, 1, 1)
        Assert.Equal({"Bob"}, Col(page.CompanyContact, "CompanyContactFirstName"))
        Using reader As New DailyCallDataReader()
            Assert.Equal({"Ann", "Bob"}, Col(reader.Open(2), "CompanyContactFirstName"))
        End Using
    End Sub

    <Fact>
    Public Sub DailyExtraCallListsTheOpenActiveContactsToCallInATimeRange()
        Dim db = TestDb.Fresh()
        Company(db, 1, "Acme")
        ' Cy's call falls on another day, and Di at 10:00 falls in range but is completed. So only
        ' Ann and Bob match.
        Contact(db, "Ann", 0, 0, 0, 0, "2026-03-02 09:00:00")
        Contact(db, "Bob", 0, 0, 0, 0, "2026-03-02 15:00:00")
        Contact(db, "Cy", 0, 0, 0, 0, "2026-03-05 09:00:00")
        Contact(db, "Di", 0, 0, 0, 1, "2026-03-02 10:00:00")
        Dim da As New DailyExtraCallDataAdapter(), ds As New DailyExtraCallDataSet(), page As New DailyExtraCallDataSet()
        ' The upper bound is the last second of 2 March, which lets Bob's 15:00 call fall inside.
        ' A bound of midnight would have left him out.
        da.Fill(ds, #3/2/2026#, #3/2/2026 11:59:59 PM#)
        Assert.Equal({"Ann", "Bob"}, Col(ds.CompanyContact, "CompanyContactFirstName"))
        da.FillPage(page, #3/2/2026#, #3/2/2026 11:59:59 PM#, 1, 1)
        Assert.Equal({"Bob"}, Col(page.CompanyContact, "CompanyContactFirstName"))
    End Sub

    <Fact>
    Public Sub DailyCallsOrderDetailsViewListsTheLinesOfAnOrderWithTheirTotals()
        Dim db = TestDb.Fresh()
        Product(db, 1, "P1", "Rump")
        Product(db, 2, "P2", "Loin")
        Line(db, 1, 1, 2D, 3D)
        Line(db, 1, 2, 4D, 1D, 2.5D, 1)
        Line(db, 2, 1, 2D, 1D)
        Dim da As New DailyCallsOrderDetailsViewDataAdapter(), ds As New DailyCallsOrderDetailsViewDataSet(), page As New DailyCallsOrderDetailsViewDataSet()
        da.Fill(ds, 1)
        Assert.Equal({"P1", "P2"}, Col(ds.OrdersDetails, "ProductPLUCode"))
        Assert.Equal({6D, 10D}, ds.OrdersDetails.Rows.Cast(Of DataRow)().Select(Function(r) CDec(r("ItemTotalPrice"))))
        da.FillPage(page, 1, 1, 1)
        Assert.Equal({"P2"}, Col(page.OrdersDetails, "ProductPLUCode"))
        Using reader As New DailyCallsOrderDetailsViewDataReader()
            Assert.Equal({"P1", "P2"}, Col(reader.Open(1), "ProductPLUCode"))
        End Using
    End Sub

    <Fact>
    Public Sub DeliveryViewListsTheDeliveredOrdersThatAreNotPickedUp()
        Dim db = TestDb.Fresh()
        Company(db, 1, "Acme")
        Product(db, 1, "P1", "Rump")
        ' O2 is picked up and must not appear. O3 has no lines, so its expected total cost is 0,
        ' while O1's single line gives 2 × 3 = 6.
        Order(db, 1, "O1", "2026-01-10 00:00:00")
        Order(db, 2, "O2", "2026-01-10 00:00:00", pickup:=1)
        Order(db, 3, "O3", "2026-01-11 00:00:00")
        Line(db, 1, 1, 2D, 3D)
        ' The delivery refers to employee 1, created by the Order helper, and to vehicle 1
        ' inserted here. All three orders are in the delivery, so only the pickup flag separates
        ' them.
        db.Exec("INSERT INTO Vehicle (VehicleID, CarPlate) VALUES (1, 'XYZ'); INSERT INTO Delivery (DeliveryID, DeliveryDate, VehicleID, EmployeeID) VALUES (1, '2026-01-12 00:00:00', 1, 1); INSERT INTO DeliveryDetails (DeliveryID, OrderID) VALUES (1, 1), (1, 2), (1, 3)")
        Dim da As New DeliveryViewDataAdapter(), ds As New DeliveryViewDataSet(), page As New DeliveryViewDataSet()
        da.Fill(ds)
        Assert.Equal({"O1", "O3"}, Col(ds.DeliveryDetails, "OrderNo"))
        Assert.Equal({6D, 0D}, ds.DeliveryDetails.Rows.Cast(Of DataRow)().Select(Function(r) CDec(r("OrderTotalCost"))))
        da.FillPage(page, 1, 1)
        Assert.Equal({"O3"}, Col(page.DeliveryDetails, "OrderNo"))
        Using reader As New DeliveryViewDataReader()
            Assert.Equal({"O1", "O3"}, Col(reader.Open(), "OrderNo"))
        End Using
        ' The filter names the view's table alias T2. It is set after the fills and readers above,
        ' so GetRecordCount counts only O3.
        da.Filter = "T2.[OrderNo] = 'O3'"
        Assert.Equal(1, da.GetRecordCount())
    End Sub

    <Fact>
    Public Sub EmployeeViewFindsEmployeesByNamePositionAndFlags()
        Dim db = TestDb.Fresh()
        ' Positions come first because employees refer to them.
        db.Exec("INSERT INTO EmployeePosition VALUES (1, 'Driver'), (2, 'Clerk')")
        ' Among the names starting "An", Anna is a clerk, and Andrew differs from Ann and Andy
        ' only by EmployeeMaster = 0. So one of the two flags passed below must exclude him. Bob
        ' fails the name match.
        db.Exec("INSERT INTO Employee (EmployeeFirstName, EmployeeLastName, EmployeePositionID, EmployeeMaster, EmployeeInactive) VALUES ('Ann', 'Lee', 1, 1, 0), ('Andy', 'Low', 1, 1, 0), ('Anna', 'Ray', 2, 1, 0), ('Andrew', 'Fox', 1, 0, 0), ('Bob', 'Dee', 1, 1, 0)")
        Dim da As New EmployeeViewDataAdapter(), ds As New EmployeeViewDataSet(), page As New EmployeeViewDataSet()
        da.Fill(ds, "An", "", "Driv", False, True)
        Assert.Equal({"Ann", "Andy"}, Col(ds.Employee, "EmployeeFirstName"))
        da.FillPage(page, "An", "", "Driv", False, True, 1, 1)
        Assert.Equal({"Andy"}, Col(page.Employee, "EmployeeFirstName"))
        Using reader As New EmployeeViewDataReader()
            Assert.Equal({"Ann", "Andy"}, Col(reader.Open("An", "", "Driv", False, True), "EmployeeFirstName"))
        End Using
    End Sub

    <Fact>
    Public Sub LogViewFindsEntriesByDateRangeTypeAndNote()
        Dim db = TestDb.Fresh()
        ' LogType rows and employee 1 come first because the entries refer to them.
        db.Exec("INSERT INTO LogType VALUES (1, 'Login', 1), (2, 'Order', 1); INSERT INTO Employee (EmployeeID, EmployeeFirstName, EmployeePositionID) VALUES (1, 'Ann', 1)")
        ' Against January, type 1 and "ann", the February entry fails the range and the 09:00
        ' entry is type 2. "bob in" fails the note, which leaves the first two entries.
        db.Exec("INSERT INTO Log (fldLogDateTime, fldLogTypeID, fldLogDescription, EmployeeID) VALUES ('2026-01-05 08:00:00', 1, 'ann in', 1), ('2026-01-06 08:00:00', 1, 'ann again', 1), ('2026-01-06 09:00:00', 2, 'ann order', 1), ('2026-02-01 08:00:00', 1, 'ann late', 1), ('2026-01-07 08:00:00', 1, 'bob in', 1)")
        Dim da As New LogViewDataAdapter(), ds As New LogViewDataSet(), page As New LogViewDataSet()
        da.Fill(ds, #1/1/2026#, #1/31/2026#, 1, "ann")
        Assert.Equal({"ann in", "ann again"}, Col(ds.Log, "fldLogDescription"))
        da.FillPage(page, #1/1/2026#, #1/31/2026#, 1, "ann", 1, 1)
        Assert.Equal({"ann again"}, Col(page.Log, "fldLogDescription"))
        Using reader As New LogViewDataReader()
            Assert.Equal({"ann in", "ann again"}, Col(reader.Open(#1/1/2026#, #1/31/2026#, 1, "ann"), "fldLogDescription"))
        End Using
    End Sub

    <Fact>
    Public Sub OrderViewFindsOrdersWithTheirTotals()
        Dim db = TestDb.Fresh()
        Company(db, 1, "Acme")
        Company(db, 2, "Bolt")
        Product(db, 1, "P1", "Rump")
        ' O3 is not packaged, O4 belongs to the company "Bolt" rather than one matching "Ac", and
        ' O5 lies in February. Each of these must drop out, leaving O1 and O2.
        Order(db, 1, "O1", "2026-01-10 00:00:00")
        Order(db, 2, "O2", "2026-01-12 00:00:00")
        Order(db, 3, "O3", "2026-01-12 00:00:00", packaged:=0)
        Order(db, 4, "O4", "2026-01-12 00:00:00", companyID:=2)
        Order(db, 5, "O5", "2026-02-12 00:00:00")
        Line(db, 1, 1, 2D, 3D)
        Product(db, 2, "P2", "Neck")
        Line(db, 2, 1, 0D, 1D, weight:=1.4D)
        Line(db, 2, 2, 0D, 1D, weight:=1.4D)
        ' A discount of 1 on O1 should turn its 6 into a discounted total of 5.
        db.Exec("UPDATE Orders SET OrderDiscount = 1 WHERE OrderID = 1")
        Dim da As New OrderViewDataAdapter(), ds As New OrderViewDataSet(), page As New OrderViewDataSet()
        da.Fill(ds, 0, "", "Ac", #1/1/2026#, #1/31/2026#, False, False, True, False, False, False, 0, "", 0)
        Assert.Equal({"O1", "O2"}, Col(ds.Orders, "OrderNo"))
        ' O2's two lines weigh 1.4 each, 2.8 together, yet the expected text is "3". So this
        ' column comes back as a whole number. O1's line has no weight, so it shows "0".
        Assert.Equal({"0", "3"}, Col(ds.Orders, "OrderTotalItemPickedWeight"))
        ' O2's lines are priced 0, so its cost is 0 even though they carry weight. This shows that
        ' the cost here is not taken from price times weight for lines that are not weight-based.
        Assert.Equal({6D, 0D}, ds.Orders.Rows.Cast(Of DataRow)().Select(Function(r) CDec(r("OrderTotalCost"))))
        Assert.Equal({5D, 0D}, ds.Orders.Rows.Cast(Of DataRow)().Select(Function(r) CDec(r("OrderTotalCostWithDiscount"))))
        da.FillPage(page, 0, "", "Ac", #1/1/2026#, #1/31/2026#, False, False, True, False, False, False, 0, "", 0, 1, 1)
        Assert.Equal({"O2"}, Col(page.Orders, "OrderNo"))
        Using reader As New OrderViewDataReader()
            Assert.Equal({"O1", "O2"}, Col(reader.Open(0, "", "Ac", #1/1/2026#, #1/31/2026#, False, False, True, False, False, False, 0, "", 0), "OrderNo"))
        End Using
    End Sub

    <Fact>
    Public Sub ProductCompanyTypeViewListsTheActiveProductsOfACompanyType()
        Dim db = TestDb.Fresh()
        db.Exec("INSERT INTO CompanyType VALUES (1, 0, 'Retail'), (2, 0, 'Wholesale')")
        ' "Ret" must match the type name Retail. P3 is inactive and P4 belongs to Wholesale, so
        ' only P1 and P2 qualify.
        Product(db, 1, "P1", "Brisket", companyTypeID:=1)
        Product(db, 2, "P2", "Rump", companyTypeID:=1)
        Product(db, 3, "P3", "Neck", inactive:=1, companyTypeID:=1)
        Product(db, 4, "P4", "Shin", companyTypeID:=2)
        Dim da As New ProductCompanyTypeViewDataAdapter(), ds As New ProductCompanyTypeViewDataSet(), page As New ProductCompanyTypeViewDataSet()
        da.Fill(ds, "Ret")
        Assert.Equal({"P1", "P2"}, Col(ds.Product, "ProductPLUCode"))
        da.FillPage(page, "Ret", 1, 1)
        Assert.Equal({"P2"}, Col(page.Product, "ProductPLUCode"))
        Using reader As New ProductCompanyTypeViewDataReader()
            Assert.Equal({"P1", "P2"}, Col(reader.Open("Ret"), "ProductPLUCode"))
        End Using
    End Sub

    <Fact>
    Public Sub ProductDataListsTheProductsItsFilterSelects()
        Dim db = TestDb.Fresh()
        Product(db, 1, "P1", "Rump")
        Product(db, 2, "P2", "Loin")
        Product(db, 3, "P3", "Neck", inactive:=1)
        ' The filter uses the alias T1 and applies to every query this adapter runs, including the
        ' count below.
        Dim da As New ProductDataDataAdapter() With {.Filter = "T1.[ProductInactive] = 0"}
        Dim ds As New ProductDataDataSet(), page As New ProductDataDataSet()
        da.Fill(ds)
        Assert.Equal({"P1", "P2"}, Col(ds.Product, "ProductPLUCode"))
        da.FillPage(page, 1, 1)
        Assert.Equal({"P2"}, Col(page.Product, "ProductPLUCode"))
        ' The count uses the filter, so the inactive P3 is left out and the result is 2 rather
        ' than 3.
        Assert.Equal(2, da.GetRecordCount())
        ' The reader is a separate object and needs the same filter set again.
        Using reader As New ProductDataDataReader() With {.Filter = "T1.[ProductInactive] = 0"}
            Assert.Equal({"P1", "P2"}, Col(reader.Open(), "ProductPLUCode"))
        End Using
    End Sub

    <Fact>
    Public Sub ProductExceptionsListsTheSpecialPricesItsFilterSelects()
        Dim db = TestDb.Fresh()
        Company(db, 1, "Acme")
        Product(db, 1, "P1", "Rump")
        Product(db, 2, "P2", "Loin")
        Product(db, 3, "P3", "Neck")
        ' P3's exception is inactive, so the filter on ExceptionActive drops it.
        db.Exec("INSERT INTO ProductException (ProductID, CompanyID, ExceptionPrice, ExceptionActive) VALUES (1, 1, 5, 1), (2, 1, 6, 1), (3, 1, 7, 0)")
        Dim da As New ProductExceptionsDataAdapter() With {.Filter = "T1.[ExceptionActive] = 1"}
        Dim ds As New ProductExceptionsDataSet(), page As New ProductExceptionsDataSet()
        da.Fill(ds)
        Assert.Equal({"P1", "P2"}, Col(ds.ProductException, "ProductPLUCode"))
        da.FillPage(page, 1, 1)
        Assert.Equal({"P2"}, Col(page.ProductException, "ProductPLUCode"))
        Using reader As New ProductExceptionsDataReader() With {.Filter = "T1.[ExceptionActive] = 1"}
            Assert.Equal({"P1", "P2"}, Col(reader.Open(), "ProductPLUCode"))
        End Using
    End Sub

    <Fact>
    Public Sub ProductSearchViewFindsProductsByCodeBarcodeAndAccountingCode()
        Dim db = TestDb.Fresh()
        ' "P1" matches the codes P10, P11 and P12 but not Q10. P12 fails the accounting code
        ' prefix "AC", leaving P10 and P11.
        Product(db, 1, "P10", "Rump", accounting:="AC-77")
        Product(db, 2, "P11", "Loin", accounting:="AC-78")
        Product(db, 3, "P12", "Neck", accounting:="ZZ")
        Product(db, 4, "Q10", "Shin", accounting:="AC-79")
        Dim da As New ProductSearchViewDataAdapter(), ds As New ProductSearchViewDataSet(), page As New ProductSearchViewDataSet()
        da.Fill(ds, "P1", 0, "AC")
        Assert.Equal({"P10", "P11"}, Col(ds.Product, "ProductPLUCode"))
        da.FillPage(page, "P1", 0, "AC", 1, 1)
        Assert.Equal({"P11"}, Col(page.Product, "ProductPLUCode"))
        Using reader As New ProductSearchViewDataReader()
            Assert.Equal({"P10", "P11"}, Col(reader.Open("P1", 0, "AC"), "ProductPLUCode"))
        End Using
    End Sub

    <Fact>
    Public Sub ProductSearchView2FindsActiveProductsByDescription()
        Dim db = TestDb.Fresh()
        ' P3 matches "Beef" but is inactive, and P4 fails the description.
        Product(db, 1, "P1", "Beef rump")
        Product(db, 2, "P2", "Beef loin")
        Product(db, 3, "P3", "Beef neck", inactive:=1)
        Product(db, 4, "P4", "Lamb shin")
        Dim da As New ProductSearchView2DataAdapter(), ds As New ProductSearchView2DataSet(), page As New ProductSearchView2DataSet()
        da.Fill(ds, "", "Beef", 0, "", False)
        Assert.Equal({"P1", "P2"}, Col(ds.Product, "ProductPLUCode"))
        da.FillPage(page, "", "Beef", 0, "", False, 1, 1)
        Assert.Equal({"P2"}, Col(page.Product, "ProductPLUCode"))
        Using reader As New ProductSearchView2DataReader()
            Assert.Equal({"P1", "P2"}, Col(reader.Open("", "Beef", 0, "", False), "ProductPLUCode"))
        End Using
    End Sub

    <Fact>
    Public Sub ProductViewFindsActiveProductsOfAType()
        Dim db = TestDb.Fresh()
        ' With type 1, P4 (type 2) drops out, and P3 drops out as inactive.
        Product(db, 1, "P1", "Rump")
        Product(db, 2, "P2", "Loin")
        Product(db, 3, "P3", "Neck", inactive:=1)
        Product(db, 4, "P4", "Shin", typeID:=2)
        Dim da As New ProductViewDataAdapter(), ds As New ProductViewDataSet(), page As New ProductViewDataSet()
        da.Fill(ds, "", 0, "", "", False, 1)
        Assert.Equal({"P1", "P2"}, Col(ds.Product, "ProductPLUCode"))
        da.FillPage(page, "", 0, "", "", False, 1, 1, 1)
        Assert.Equal({"P2"}, Col(page.Product, "ProductPLUCode"))
        Using reader As New ProductViewDataReader()
            Assert.Equal({"P1", "P2"}, Col(reader.Open("", 0, "", "", False, 1), "ProductPLUCode"))
        End Using
    End Sub

    <Fact>
    Public Sub SearchOrderItemsFindsLinesByNoteProductAndCheckoutDate()
        Dim db = TestDb.Fresh()
        Company(db, 1, "Acme")
        Product(db, 1, "P1", "Rump")
        Product(db, 2, "P2", "Loin")
        Order(db, 1, "O1", "2026-01-10 00:00:00")
        Order(db, 2, "O2", "2026-03-10 00:00:00")
        Order(db, 3, "O3", "2026-01-20 00:00:00")
        ' Order O2 lies in March and the "normal" line fails the note. O3's note "urgent box"
        ' still matches "urgent", so the note need not match exactly. Each remaining order has one
        ' matching line, so each OrderNo appears once.
        Line(db, 1, 1, 2D, 1D, note:="urgent")
        Line(db, 1, 2, 2D, 1D, note:="normal")
        Line(db, 2, 1, 2D, 1D, note:="urgent")
        Line(db, 3, 1, 2D, 1D, note:="urgent box")
        Dim da As New SearchOrderItemsDataAdapter(), ds As New SearchOrderItemsDataSet(), page As New SearchOrderItemsDataSet()
        da.Fill(ds, "urgent", "", #1/1/2026#, #1/31/2026#)
        Assert.Equal({"O1", "O3"}, Col(ds.OrdersDetails, "OrderNo"))
        da.FillPage(page, "urgent", "", #1/1/2026#, #1/31/2026#, 1, 1)
        Assert.Equal({"O3"}, Col(page.OrdersDetails, "OrderNo"))
        Using reader As New SearchOrderItemsDataReader()
            Assert.Equal({"O1", "O3"}, Col(reader.Open("urgent", "", #1/1/2026#, #1/31/2026#), "OrderNo"))
        End Using
    End Sub

    <Fact>
    Public Sub SuburbSearchFindsSuburbsByName()
        Dim db = TestDb.Fresh()
        ' South Perth is the row that fails the name "North".
        db.Exec("INSERT INTO Suburb (SuburbName, SuburbPostcode) VALUES ('North Ryde', '2113'), ('North Sydney', '2060'), ('South Perth', '6151')")
        Dim da As New SuburbSearchDataAdapter(), ds As New SuburbSearchDataSet(), page As New SuburbSearchDataSet()
        da.Fill(ds, "North")
        Assert.Equal({"North Ryde", "North Sydney"}, Col(ds.Suburb, "SuburbName"))
        da.FillPage(page, "North", 1, 1)
        Assert.Equal({"North Sydney"}, Col(page.Suburb, "SuburbName"))
        Using reader As New SuburbSearchDataReader()
            Assert.Equal({"North Ryde", "North Sydney"}, Col(reader.Open("North"), "SuburbName"))
        End Using
        ' Through IDataAdapter into a plain DataSet, which gets the rows merged in.
        da.GetFillParameters()(0).Value = "North"
        Dim plain As New DataSet()
        CType(da, IDataAdapter).Fill(plain)
        ' The rows arrive in a table named "Suburb", the same name as the typed dataset's table.
        Assert.Equal({"North Ryde", "North Sydney"}, Col(plain.Tables("Suburb"), "SuburbName"))
    End Sub
End Class
