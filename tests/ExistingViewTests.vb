' Checks the search adapters, typed data sets and readers of four views and one report against a
' freshly seeded database, with one fact per view. Each fact inserts its own rows on top of Seed,
' fills one data set for each parameter combination, and compares one column at a time through
' Col, so row order is part of every assertion. In every FillPage call the last two arguments act
' as a zero-based row offset and a row count: offset 1 with count 1 gives the second row of the
' matching Fill. The reader is opened with the first Fill's arguments and must give the same rows
' in the same order.
Imports System.Globalization
Imports RALBETO

''' <summary>
''' The views and reports whose typed DataSets came with the first commit: each is filled through
''' its adapter with the parameters the adapter takes (rows that must not match included), a second
''' page comes through FillPage, and the view's reader, opened the same way, returns the same rows.
''' </summary>
Public Class ExistingViewTests

    ''' <summary>One column of the rows of a filled table or of a reader, as text, in row order.</summary>
    Private Shared Function Col(rows As IEnumerable, name As String) As String()
        ' Taking a plain IEnumerable lets one helper read both a typed table, whose items are
        ' DataRows, and what reader.Open returns. r(name) is a late-bound lookup by column name.
        ' InvariantCulture keeps number formatting independent of the machine's culture, and
        ' Convert.ToString turns a DBNull cell into an empty string.
        Return rows.Cast(Of Object)().Select(Function(r) Convert.ToString(r(name), CultureInfo.InvariantCulture)).ToArray()
    End Function

    ''' <summary>
    ''' Companies 1 Acme (truck run 1, priority 2), 2 Acme West (run 1, priority 3), 3 Acme Old (run 1,
    ''' inactive) and 4 Bolt (run 2), in suburb Carlton, VIC.
    ''' </summary>
    Private Shared Function Seed() As TestDb
        Dim db = TestDb.Fresh()
        ' Only company 1 has an address and CompanyCreditDays '7', which the delivery report fact
        ' reads back through its joins.
        db.Exec("INSERT INTO State (StateID, StateName) VALUES (1, 'VIC');
            INSERT INTO Suburb (SuburbID, SuburbName, SuburbPostcode) VALUES (1, 'Carlton', '3053');
            INSERT INTO Company (CompanyID, CompanyName, CompanyTruckRunNo, CompanyDeliveryPriority, CompanyInactive, CompanyTerminalNo,
                CompanyPricingLevel, CompanyAddress, CompanyWebsite, CompanyCode, CompanyCreditDays, SuburbID, StateID)
                VALUES (1, 'Acme', 1, 2, 0, 0, 0, '1 Road', '', 'A', '7', 1, 1), (2, 'Acme West', 1, 3, 0, 0, 0, '', '', 'AW', '', 1, 1),
                (3, 'Acme Old', 1, 2, 1, 0, 0, '', '', 'AO', '', 1, 1), (4, 'Bolt', 2, 2, 0, 0, 0, '', '', 'B', '', 1, 1)")
        Return db
    End Function

    <Fact>
    Public Sub CompanyContactViewFindsContactsByCompanyAndNameAndInactive()
        Dim db = Seed()
        ' Each string gives one contact's company, first name, last name and inactive flag, and
        ' the remaining columns take fixed zeros and empty strings. Andy is the only inactive
        ' contact, and Anna is the only contact of company 4.
        For Each c In {"1, 'Ann', 'Lee', 0", "1, 'Andy', 'Long', 1", "1, 'Bea', 'Lee', 0", "4, 'Anna', 'Lane', 0"}
            db.Exec("INSERT INTO CompanyContact (CompanyID, CompanyContactFirstName, CompanyContactLastName, CompanyContactInactive,
                CompanyContactSunday, CompanyContactMonday, CompanyContactTuesday, CompanyContactWednesday, CompanyContactThursday,
                CompanyContactFriday, CompanyContactSaturday, CompanyContactCompleted, CompanyContactNo, CompanyFaxNo, CompanyEmail,
                CompanyContactCallTime) VALUES (" & c & ", 0, 0, 0, 0, 0, 0, 0, 0, '', '', '', '')")
        Next
        Dim da As New CompanyContactViewDataAdapter(), ds As New CompanyContactViewDataSet(), inactive As New CompanyContactViewDataSet(), page As New CompanyContactViewDataSet()
        ' Company 'Acm', first name 'An', last name 'L': Bea fails on first name and Anna belongs
        ' to Bolt, which leaves Ann and Andy in insertion order. Passing False still lets the
        ' inactive Andy through.
        da.Fill(ds, "Acm", "An", "L", False)
        Assert.Equal({"Ann", "Andy"}, Col(ds.CompanyContact, "CompanyContactFirstName"))
        Assert.Equal({"Acme", "Acme"}, Col(ds.CompanyContact, "CompanyName"))
        ' Empty strings put no condition on the names, and True narrows the result to inactive
        ' contacts, so only Andy comes back.
        da.Fill(inactive, "", "", "", True)
        Assert.Equal({"Andy"}, Col(inactive.CompanyContact, "CompanyContactFirstName"))
        da.FillPage(page, "Acm", "An", "L", False, 1, 1)
        Assert.Equal({"Andy"}, Col(page.CompanyContact, "CompanyContactFirstName"))
        Using reader As New CompanyContactViewDataReader()
            Assert.Equal({"Ann", "Andy"}, Col(reader.Open("Acm", "An", "L", False), "CompanyContactFirstName"))
        End Using
    End Sub

    <Fact>
    Public Sub CompanyViewFindsCompaniesByNameTruckRunPriorityAndInactive()
        ' The returned TestDb is not kept, because the adapters below reach the seeded rows
        ' without being handed it.
        Seed()
        Dim da As New CompanyViewDataAdapter(), ds As New CompanyViewDataSet(), byPriority As New CompanyViewDataSet(), inactive As New CompanyViewDataSet(), page As New CompanyViewDataSet()
        ' Bolt is on truck run 2 and Acme Old is inactive, so False with run 1 leaves Acme and
        ' Acme West. SuburbName comes from the joined Suburb row.
        da.Fill(ds, "Acme", 1, 0, False)
        Assert.Equal({"Acme", "Acme West"}, Col(ds.Company, "CompanyName"))
        Assert.Equal({"Carlton", "Carlton"}, Col(ds.Company, "SuburbName"))
        ' An empty name and run 0 leave those fields open, and priority 3 matches only Acme West.
        da.Fill(byPriority, "", 0, 3, False)
        Assert.Equal({"Acme West"}, Col(byPriority.Company, "CompanyName"))
        ' True gives the one inactive company on run 1.
        da.Fill(inactive, "", 1, 0, True)
        Assert.Equal({"Acme Old"}, Col(inactive.Company, "CompanyName"))
        da.FillPage(page, "Acme", 1, 0, False, 1, 1)
        Assert.Equal({"Acme West"}, Col(page.Company, "CompanyName"))
        Using reader As New CompanyViewDataReader()
            Assert.Equal({"Acme", "Acme West"}, Col(reader.Open("Acme", 1, 0, False), "CompanyName"))
        End Using
    End Sub

    <Fact>
    Public Sub CompanyExceptionsListsTheSpecialPricesOfACompany()
        Dim db = Seed()
        ' Builds ", PriceLvl1, …, PriceLvl20" for the column list. The Replace below turns each
        ' name into "0 AS PriceLvlN", so both SELECTs give all twenty price levels a zero.
        Dim prices = String.Concat(Enumerable.Range(1, 20).Select(Function(i) ", PriceLvl" & i))
        ' Company 1 has exceptions on both products, 9 on P1 and 7 on P2. Company 4's exception on
        ' P1 must stay out of every company 1 fill.
        db.Exec("INSERT INTO ProductType (ProductTypeID, ProductType) VALUES (1, 'Fresh');
            INSERT INTO ProductPackaging (ProductPackagingID, ProductPackaging) VALUES (1, 'Box');
            INSERT INTO Cypher (CyhperType) VALUES ('A');
            INSERT INTO Product (ProductID, ProductPLUCode, ProductDescription, ProductInactive, ProductWeightBased, ProductEANBarcode,
                ProductAccountingCode, ProductPrice, ProductTypeID, ProductPackagingID, CyhperType" & prices & ")
                SELECT 1, 'P1', 'Beef', 0, 0, 1, '', 10, 1, 1, 'A'" & prices.Replace("PriceLvl", "0 AS PriceLvl") & "
                UNION ALL SELECT 2, 'P2', 'Lamb', 0, 0, 2, '', 8, 1, 1, 'A'" & prices.Replace("PriceLvl", "0 AS PriceLvl") & ";
            INSERT INTO ProductException (CompanyID, ProductID, ExceptionPrice, ExceptionActive) VALUES (1, 1, 9, 1), (1, 2, 7, 1), (4, 1, 8, 1)")
        Dim da As New CompanyExceptionsDataAdapter(), ds As New CompanyExceptionsDataSet(), one As New CompanyExceptionsDataSet(), page As New CompanyExceptionsDataSet()
        ' Company 1 with product 0: the zero puts no condition on the product, so both lines come
        ' back in insertion order.
        da.Fill(ds, 1, 0)
        Assert.Equal({"P1", "P2"}, Col(ds.ProductException, "ProductPLUCode"))
        Assert.Equal({"9", "7"}, Col(ds.ProductException, "ExceptionPrice"))
        ' Product 2 narrows company 1's exceptions to the Lamb line.
        da.Fill(one, 1, 2)
        Assert.Equal({"Lamb"}, Col(one.ProductException, "ProductDescription"))
        da.FillPage(page, 1, 0, 1, 1)
        Assert.Equal({"P2"}, Col(page.ProductException, "ProductPLUCode"))
        Using reader As New CompanyExceptionsDataReader()
            Assert.Equal({"P1", "P2"}, Col(reader.Open(1, 0), "ProductPLUCode"))
        End Using
    End Sub

    <Fact>
    Public Sub OrderTemplateViewListsTheTemplatesOfACompany()
        ' Fri is not active, and the Bolt template belongs to company 4.
        Seed().Exec("INSERT INTO OrderTemplates (OrderTemplateDescription, OrderTemplateActive, CompanyID) VALUES ('Mon', 1, 1), ('Fri', 0, 1), ('Bolt', 1, 4)")
        Dim da As New OrderTemplateViewDataAdapter(), ds As New OrderTemplateViewDataSet(), all As New OrderTemplateViewDataSet(), page As New OrderTemplateViewDataSet()
        ' Both of company 1's templates come back, the inactive Fri included.
        da.Fill(ds, 1)
        Assert.Equal({"Mon", "Fri"}, Col(ds.OrderTemplates, "OrderTemplateDescription"))
        Assert.Equal({"Acme", "Acme"}, Col(ds.OrderTemplates, "CompanyName"))
        ' Company 0 puts no condition on the company, so all three templates load.
        da.Fill(all, 0)
        Assert.Equal(3, all.OrderTemplates.Count)
        da.FillPage(page, 1, 1, 1)
        Assert.Equal({"Fri"}, Col(page.OrderTemplates, "OrderTemplateDescription"))
        Using reader As New OrderTemplateViewDataReader()
            Assert.Equal({"Mon", "Fri"}, Col(reader.Open(1), "OrderTemplateDescription"))
        End Using
    End Sub

    <Fact>
    Public Sub DeliveryDetailsRptViewListsTheOrdersOfTheDeliveriesWithThatPlateOnThatDay()
        Dim db = Seed()
        ' Vehicle ABC makes delivery 1 on one day and delivery 2 on the next, and XYZ makes
        ' delivery 3 on the first day. Only delivery 1 matches plate ABC on that first day.
        db.Exec("INSERT INTO EmployeePosition (EmployeePositionID, EmployeePosition) VALUES (1, 'Driver');
            INSERT INTO Employee (EmployeeID, EmployeeFirstName, EmployeePositionID) VALUES (1, 'Ann', 1);
            INSERT INTO Vehicle (VehicleID, CarPlate) VALUES (1, 'ABC'), (2, 'XYZ');
            INSERT INTO Delivery (DeliveryID, DeliveryDate, VehicleID) VALUES (1, '2026-01-04 00:00:00', 1), (2, '2026-01-05 00:00:00', 1), (3, '2026-01-04 00:00:00', 2)")
        For i = 1 To 5
            ' i binds to @p0 and the company to @p1, which gives orders O1 to O5, all for company
            ' 1 except O2, which is Bolt's.
            db.Exec("INSERT INTO Orders (OrderID, OrderNo, CompanyID, OrderNote, OrderDelivery, OrderHalfPackaged, OrderPackaged, OrderPickup,
                OrderedDate, OrderInstructions, OrderCheckoutDate, OrderInactive, EmployeeID) VALUES (@p0, 'O' || @p0, @p1, '', 1, 0, 0, 0, '2026-01-03', '', '2026-01-03', 0, 1)", i, If(i = 2, 4, 1))
        Next
        ' Delivery 1 carries O1, O2 and O3 with priorities 2, 1 and 3. O4 is on the other day and
        ' O5 is on the other vehicle.
        db.Exec("INSERT INTO DeliveryDetails (DeliveryID, OrderID, DeliveryPriority) VALUES (1, 1, 2), (1, 2, 1), (1, 3, 3), (2, 4, 1), (3, 5, 1)")
        Dim da As New DeliveryDetailsRptViewDataAdapter(), ds As New DeliveryDetailsRptViewDataSet(), page As New DeliveryDetailsRptViewDataSet()
        ' Sorting by DeliveryPriority gives O2, O1, O3. The Order entry stays in place for the
        ' page and the filtered fill that follow.
        da.Order.Add(New DeliveryDetailsRptViewDataAdapter.OrderAttribute(DeliveryDetailsRptViewDataAdapter.Attribute.DeliveryPriority))
        ' The argument carries a time of day, but the delivery is stored at midnight and still
        ' matches, so the whole day counts.
        da.Fill(ds, "ABC", #2026-01-04 10:30#)
        Assert.Equal({"O2", "O1", "O3"}, Col(ds.DeliveryDetails, "OrderNo"))
        Assert.Equal({"Bolt", "Acme", "Acme"}, Col(ds.DeliveryDetails, "CompanyName"))
        Assert.Equal({"Carlton", "VIC", "7"}, {ds.DeliveryDetails(1).SuburbName, ds.DeliveryDetails(1).StateName, ds.DeliveryDetails(1).CompanyCreditDays})
        ' The count takes the same plate and day and sees all three lines of delivery 1.
        Assert.Equal(3, da.GetRecordCount("ABC", #2026-01-04#))
        ' In priority order, offset 1 with one row is O1.
        da.FillPage(page, "ABC", #2026-01-04#, 1, 1)
        Assert.Equal({"O1"}, Col(page.DeliveryDetails, "OrderNo"))
        Dim acme As New DeliveryDetailsRptViewDataSet()
        ' With this filter, the same Fill drops Bolt's O2 and keeps O1 and O3 in priority order.
        da.Filter = "T3.[CompanyName] = 'Acme'"
        da.Fill(acme, "ABC", #2026-01-04#)
        Assert.Equal({"O1", "O3"}, Col(acme.DeliveryDetails, "OrderNo"))
    End Sub

End Class
