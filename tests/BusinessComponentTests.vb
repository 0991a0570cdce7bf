' Runs each generated data adapter against a freshly built database, checking that rows it
' inserts, edits and deletes come back as expected through Fill and FillPage. Every test calls
' TestDb.Fresh first, seeds the rows that its foreign keys point at with raw SQL through Exec,
' then hands the adapter to Maintain with two lambdas: one adds the rows for a given index and one
' edits the filled set. Employee, Orders and Product build those seed rows and call one another in
' dependency order. Other tests cover empty references saved twice, an unlimited page, FillSchema
' and a delete the adapter refuses.
Imports RALBETO

''' <summary>
''' Maintaining the business components whose typed DataSets were missing: each adapter
''' inserts, reads back (Fill, and a second page through FillPage), changes and deletes rows through
''' its own Update, on a fresh database built from the schema.
''' </summary>
Public Class BusinessComponentTests

    ''' <summary>
    ''' Saves the three rows that add makes (i = 1 to 3) through Update, reads them back with Fill and
    ''' the third alone as the second page of two, with the key Update wrote back; then lets change
    ''' edit the filled set, deletes its second row of the first table, saves again and returns what
    ''' Fill reads afterwards.
    ''' </summary>
    Private Shared Function Maintain(Of T As {DataSet, New})(adapter As IDataAdapter, fillPage As Func(Of T, Integer, Integer, Integer),
                                                           add As Action(Of T, Integer), change As Action(Of T)) As T
        Dim ds As New T()
        ' Three rows are needed so that the page of size two starting after two rows holds exactly
        ' one row, the third, which Single can then check.
        For i = 1 To 3
            add(ds, i)
        Next
        ' Child rows that add puts in other tables of ds go in with this same Update call; the key
        ' comparison below expects the key the database assigned to be back in ds after it.
        adapter.Update(ds)
        Dim all As New T()
        adapter.Fill(all)
        Assert.Equal(3, all.Tables(0).Rows.Count)
        Dim page As New T()
        ' From the Suburb test, the arguments are the set, the rows to skip and the most to
        ' return: with three rows, skipping 2 and taking up to 2 leaves only the third.
        fillPage(page, 2, 2)
        ' Column 0 is the key; this match relies on Fill returning rows in insertion order and on
        ' ds holding the written-back key of its third row.
        Assert.Equal(ds.Tables(0).Rows(2)(0), page.Tables(0).Rows.Cast(Of DataRow)().Single()(0))
        ' change edits rows that were read back, so the next Update sends them as modifications
        ' rather than inserts.
        change(all)
        ' Index 1 is the second of the three rows; tests that check saved(0) rely on the first row
        ' surviving this delete.
        all.Tables(0).Rows(1).Delete()
        adapter.Update(all)
        Dim saved As New T()
        adapter.Fill(saved)
        ' Three inserted less the one deleted gives two; tests with child tables expect the
        ' deleted row's children to be gone as well.
        Assert.Equal(2, saved.Tables(0).Rows.Count)
        Return saved
    End Function

    ''' <summary>Employee 1, a driver, for the rows that name an employee.</summary>
    Private Shared Sub Employee(db As TestDb)
        ' The position row has to go in first because employee 1 names position 1.
        db.Exec("INSERT INTO EmployeePosition (EmployeePositionID, EmployeePosition) VALUES (1, 'Driver');
                 INSERT INTO Employee (EmployeeID, EmployeeFirstName, EmployeePositionID) VALUES (1, 'Ann', 1)")
    End Sub

    ''' <summary>Orders 1 to 3, taken by employee 1, with credit reason 1.</summary>
    Private Shared Sub Orders(db As TestDb)
        ' Orders name employee 1, so Employee must run before the orders are inserted.
        Employee(db)
        db.Exec("INSERT INTO CreditReason (CreditReasonID, CreditReasonDescription, CreditReasonActive) VALUES (1, 'Damaged', 1)")
        For i = 1 To 3
            ' @p0 is bound to i, so 'N' || @p0 makes order numbers N1, N2 and N3.
            db.Exec("INSERT INTO Orders (OrderID, OrderNote, OrderDelivery, OrderHalfPackaged, OrderPackaged, OrderPickup, OrderNo,
                     OrderedDate, OrderInstructions, OrderCheckoutDate, OrderInactive, EmployeeID, CreditReasonID)
                     VALUES (@p0, '', 1, 0, 0, 0, 'N' || @p0, '2026-01-02', '', '2026-01-02', 0, 1, 1)", i)
        Next
    End Sub

    ''' <summary>Product 1, with the type, packaging and cypher it must have.</summary>
    Private Shared Sub Product(db As TestDb)
        ' Builds the column list PriceLvl1 to PriceLvl20; the VALUES part below repeats "1"
        ' exactly twenty times to match it.
        Dim levels = String.Join(", ", Enumerable.Range(1, 20).Select(Function(i) "PriceLvl" & i))
        ' The type, packaging and Cypher rows come first because the product row names each of
        ' them.
        db.Exec("INSERT INTO ProductType (ProductTypeID, ProductType) VALUES (1, 'Meat');
                 INSERT INTO ProductPackaging (ProductPackagingID, ProductPackaging) VALUES (1, 'Box');
                 INSERT INTO Cypher (CyhperType) VALUES ('A');
                 INSERT INTO Product (ProductID, ProductInactive, ProductWeightBased, " & levels & ", ProductPLUCode, ProductEANBarcode,
                 ProductAccountingCode, ProductDescription, ProductPrice, ProductTypeID, ProductPackagingID, CyhperType)
                 VALUES (1, 0, 0, " & String.Join(", ", Enumerable.Repeat("1", 20)) & ", 'P1', 1, 'AC1', 'Beef', 1, 1, 1, 'A')")
    End Sub

    <Fact>
    Public Sub CompanyStatusIsMaintained()
        TestDb.Fresh()
        Dim a As New CompanyStatusDataAdapter()
        ' Nothing in the key column leaves the key empty until Update assigns it.
        Dim saved = Maintain(Of CompanyStatusDataSet)(a, AddressOf a.FillPage,
            Sub(ds, i) ds.CompanyStatus.Rows.Add(Nothing, "Status " & i, True),
            Sub(ds) ds.CompanyStatus(0).CompanyStatusDescription = "On hold")
        ' Row 0 is the edited row and survives, since Maintain deletes row 1.
        Assert.Equal("On hold", saved.CompanyStatus(0).CompanyStatusDescription)
    End Sub

    <Fact>
    Public Sub CreditsAreMaintainedWithTheirLines()
        Dim db = TestDb.Fresh()
        Orders(db)
        Product(db)
        Dim a As New CreditsDataAdapter()
        Dim saved = Maintain(Of CreditsDataSet)(a, AddressOf a.FillPage,
            Sub(ds, i)
                ' The line is given the credit's CreditID as it stands before Update, so each line
                ' must reach the database under its own credit's saved key.
                Dim c = ds.Credits.Rows.Add(Nothing, #2026-01-03#, "REF" & i, False, "", False, 1, Nothing, Nothing, 1)
                ds.CreditsLines.Rows.Add(c("CreditID"), 1, 2D, 5D, 2D, 5D, "Line " & i, False, 1)
            End Sub,
            Sub(ds)
                ds.Credits(0).Comment = "Checked"
                ds.CreditsLines(0).Notes = "Bruised"
            End Sub)
        Assert.Equal(2, saved.CreditsLines.Count)
        Assert.Equal("Bruised", saved.CreditsLines.FindByCreditIDCreditLineID(saved.Credits(0).CreditID, 1).Notes)
    End Sub

    <Fact>
    Public Sub ACreditWithNoApproverAndALineWithNoProductAreSavedTwice()
        Orders(TestDb.Fresh())
        Dim a As New CreditsDataAdapter()
        Dim ds As New CreditsDataSet()
        ' Unlike the maintained credit, the last value here is Nothing, and so is the last value
        ' of the line, and no product is seeded, so both rows are saved, read back and saved again
        ' with those references empty.
        Dim c = ds.Credits.Rows.Add(Nothing, #2026-01-03#, "REF", False, "", False, 1, Nothing, Nothing, Nothing)
        ds.CreditsLines.Rows.Add(c("CreditID"), 1, 2D, 5D, 2D, 5D, "Line", False, Nothing)
        a.Update(ds)
        Dim filled As New CreditsDataSet()
        a.Fill(filled)
        filled.Credits(0).Comment = "Checked"
        filled.CreditsLines(0).Notes = "Bruised"
        a.Update(filled)
        Dim saved As New CreditsDataSet()
        a.Fill(saved)
        Assert.Equal({"Checked", "Bruised"}, {saved.Credits(0).Comment, saved.CreditsLines(0).Notes})
    End Sub

    <Fact>
    Public Sub CypherIsMaintained()
        TestDb.Fresh()
        Dim a As New CypherDataAdapter()
        Dim saved = Maintain(Of CypherDataSet)(a, AddressOf a.FillPage,
            Sub(ds, i) ds.Cypher.Rows.Add("C" & i),
            Sub(ds)
            End Sub)
        ' change does nothing here; deleting the second row (C2) leaves C3 at index 1.
        Assert.Equal("C3", saved.Cypher(1).CyhperType)
    End Sub

    <Fact>
    Public Sub DeliveriesAreMaintainedWithTheirDetails()
        Dim db = TestDb.Fresh()
        Orders(db)
        ' Vehicle 1 is named by every delivery that add creates.
        db.Exec("INSERT INTO Vehicle (VehicleID, CarPlate) VALUES (1, 'ABC123')")
        Dim a As New DeliveryDataAdapter()
        Dim saved = Maintain(Of DeliveryDataSet)(a, AddressOf a.FillPage,
            Sub(ds, i)
                Dim d = ds.Delivery.Rows.Add(Nothing, False, #2026-01-04#, 1, 1)
                ' The detail pairs delivery i with order i, so the first delivery's detail is
                ' found under order 1.
                ds.DeliveryDetails.Rows.Add(d("DeliveryID"), CShort(i), "Back door", i)
            End Sub,
            Sub(ds)
                ds.Delivery(0).DeliveryInactive = True
                ds.DeliveryDetails(0).DeliveryInstructions = "Front door"
            End Sub)
        Assert.Equal(2, saved.DeliveryDetails.Count)
        Assert.Equal("Front door", saved.DeliveryDetails.FindByDeliveryIDOrderID(saved.Delivery(0).DeliveryID, 1).DeliveryInstructions)
    End Sub

    <Fact>
    Public Sub ADeliveryWithNoVehicleAndNoEmployeeIsSavedTwice()
        TestDb.Fresh()
        Dim a As New DeliveryDataAdapter()
        Dim ds As New DeliveryDataSet()
        ' Neither vehicle nor employee is seeded; both references stay Nothing through both saves.
        ds.Delivery.Rows.Add(Nothing, False, #2026-01-04#, Nothing, Nothing)
        a.Update(ds)
        Dim filled As New DeliveryDataSet()
        a.Fill(filled)
        filled.Delivery(0).DeliveryInactive = True
        a.Update(filled)
        Dim saved As New DeliveryDataSet()
        a.Fill(saved)
        Assert.True(saved.Delivery(0).DeliveryInactive)
    End Sub

    <Fact>
    Public Sub EmployeeIsMaintained()
        Dim db = TestDb.Fresh()
        ' The trailing 1, 1 in each employee row point at these two rows.
        db.Exec("INSERT INTO EmployeePosition (EmployeePositionID, EmployeePosition) VALUES (1, 'Driver');
                 INSERT INTO SecurityLevel (SecurityLevelID, SecurityLevelDescription, SecurityLevelActive) VALUES (1, 'Clerk', 1)")
        Dim a As New EmployeeDataAdapter()
        Dim saved = Maintain(Of EmployeeDataSet)(a, AddressOf a.FillPage,
            Sub(ds, i) ds.Employee.Rows.Add(Nothing, False, i, "pw", "Ann" & i, "Lee", "555", Nothing, "", "", Nothing, False, 1, 1),
            Sub(ds) ds.Employee(0).EmployeeLastName = "Smith")
        Assert.Equal("Smith", saved.Employee(0).EmployeeLastName)
        ' Both values come from the seeded lookup rows, so Fill has to read them through the
        ' employee's references.
        Assert.Equal("Driver", saved.Employee(0).EmployeePosition)
        Assert.Equal("Clerk", saved.Employee(0).SecurityLevelDescription)
    End Sub

    <Fact>
    Public Sub FreightCompanyIsMaintained()
        TestDb.Fresh()
        Dim a As New FreightCompanyDataAdapter()
        Dim saved = Maintain(Of FreightCompanyDataSet)(a, AddressOf a.FillPage,
            Sub(ds, i) ds.FreightCompany.Rows.Add(Nothing, "Freight " & i, True),
            Sub(ds) ds.FreightCompany(0).FreightCompanyActive = False)
        Assert.False(saved.FreightCompany(0).FreightCompanyActive)
    End Sub

    <Fact>
    Public Sub OrdersLocationIsMaintained()
        TestDb.Fresh()
        Dim a As New OrdersLocationDataAdapter()
        Dim saved = Maintain(Of OrdersLocationDataSet)(a, AddressOf a.FillPage,
            Sub(ds, i) ds.OrdersLocation.Rows.Add(Nothing, "Shelf " & i, True),
            Sub(ds) ds.OrdersLocation(0).OrdersLocationDescription = "Cold room")
        Assert.Equal("Cold room", saved.OrdersLocation(0).OrdersLocationDescription)
    End Sub

    <Fact>
    Public Sub OrderTemplatesAreMaintainedWithTheirDetails()
        Dim db = TestDb.Fresh()
        Product(db)
        ' Company 1 needs suburb 1 and state 1; each template names company 1, and each detail
        ' names product 1 from Product.
        db.Exec("INSERT INTO State (StateID, StateName) VALUES (1, 'NSW');
                 INSERT INTO Suburb (SuburbID, SuburbName) VALUES (1, 'Parramatta');
                 INSERT INTO Company (CompanyID, CompanyTruckRunNo, CompanyDeliveryPriority, CompanyTerminalNo, CompanyPricingLevel,
                 CompanyInactive, CompanyAddress, CompanyWebsite, CompanyCode, CompanyName, SuburbID, StateID)
                 VALUES (1, 1, 1, 1, 1, 0, '1 Main St', '', 'ACME', 'Acme', 1, 1)")
        Dim a As New OrderTemplatesDataAdapter()
        Dim saved = Maintain(Of OrderTemplatesDataSet)(a, AddressOf a.FillPage,
            Sub(ds, i)
                Dim t = ds.OrderTemplates.Rows.Add(Nothing, "Template " & i, Nothing, True, 1)
                ds.OrderTemplatesDetails.Rows.Add(t("OrderTemplateID"), Nothing, Nothing, 2D, 9D, "Item", "", 1)
            End Sub,
            Sub(ds)
                ds.OrderTemplates(0).OrderTemplateActive = False
                ds.OrderTemplatesDetails(0).OrderTemplateQty = 4D
            End Sub)
        Assert.Equal(2, saved.OrderTemplatesDetails.Count)
        ' The first template's detail for product 1 is the one change set to 4.
        Assert.Equal(4D, saved.OrderTemplatesDetails.FindByOrderTemplateIDProductID(saved.OrderTemplates(0).OrderTemplateID, 1).OrderTemplateQty)
        ' The company name is never set on the template rows, so this value comes from Fill
        ' reading company 1.
        Assert.Equal("Acme", saved.OrderTemplates(0).CompanyName)
    End Sub

    <Fact>
    Public Sub ProductAreaIsMaintained()
        TestDb.Fresh()
        Dim a As New ProductAreaDataAdapter()
        Dim saved = Maintain(Of ProductAreaDataSet)(a, AddressOf a.FillPage,
            Sub(ds, i) ds.ProductArea.Rows.Add(Nothing, "Area " & i, i, True),
            Sub(ds) ds.ProductArea(0).ProductAreaSortOrder = 9)
        Assert.Equal(9, saved.ProductArea(0).ProductAreaSortOrder)
    End Sub

    <Fact>
    Public Sub ProductPackagingIsMaintained()
        TestDb.Fresh()
        Dim a As New ProductPackagingDataAdapter()
        Dim saved = Maintain(Of ProductPackagingDataSet)(a, AddressOf a.FillPage,
            Sub(ds, i) ds.ProductPackaging.Rows.Add(Nothing, "Packaging " & i),
            Sub(ds) ds.ProductPackaging(0).ProductPackaging = "Tray")
        Assert.Equal("Tray", saved.ProductPackaging(0).ProductPackaging)
    End Sub

    <Fact>
    Public Sub SecurityLevelIsMaintainedWithItsDetails()
        TestDb.Fresh()
        Dim a As New SecurityLevelDataAdapter()
        Dim saved = Maintain(Of SecurityLevelDataSet)(a, AddressOf a.FillPage,
            Sub(ds, i)
                ' Each level gets two details, six in all after Update.
                Dim l = ds.SecurityLevel.Rows.Add(Nothing, "Level " & i, True)
                ds.SecurityLevelDetails.Rows.Add(l("SecurityLevelID"), "Orders", "All")
                ds.SecurityLevelDetails.Rows.Add(l("SecurityLevelID"), "Products", "All")
            End Sub,
            Sub(ds) ds.SecurityLevelDetails(0).Delete())
        Assert.Equal(3, saved.SecurityLevelDetails.Count)
        ' With its Orders detail gone, the first level's Products detail is now first.
        Assert.Equal("Products", saved.SecurityLevelDetails(0).SecurityLevelForm)
    End Sub

    <Fact>
    Public Sub SpecieIsMaintained()
        TestDb.Fresh()
        Dim a As New SpecieDataAdapter()
        Dim saved = Maintain(Of SpecieDataSet)(a, AddressOf a.FillPage,
            Sub(ds, i) ds.Specie.Rows.Add(Nothing, "Specie " & i, True),
            Sub(ds) ds.Specie(0).SpecieDescription = "Lamb")
        Assert.Equal("Lamb", saved.Specie(0).SpecieDescription)
    End Sub

    <Fact>
    Public Sub SuburbIsMaintained()
        TestDb.Fresh()
        Dim a As New SuburbDataAdapter()
        Dim saved = Maintain(Of SuburbDataSet)(a, AddressOf a.FillPage,
            Sub(ds, i) ds.Suburb.Rows.Add(Nothing, "Suburb " & i, "200" & i, "NSW"),
            Sub(ds) ds.Suburb(0).SuburbPostcode = "2150")
        Assert.Equal("2150", saved.Suburb(0).SuburbPostcode)
        ' A negative maxRows takes every row after the skipped ones.
        Dim rest As New SuburbDataSet()
        ' Two suburbs remain after Maintain, so skipping one leaves just the second,
        ' saved.Suburb(1).
        a.FillPage(rest, 1, -1)
        Assert.Equal(saved.Suburb(1)(0), rest.Suburb.Rows.Cast(Of DataRow)().Single()(0))
    End Sub

    <Fact>
    Public Sub UnitOfMeasureIsMaintained()
        TestDb.Fresh()
        Dim a As New UnitOfMeasureDataAdapter()
        Dim saved = Maintain(Of UnitOfMeasureDataSet)(a, AddressOf a.FillPage,
            Sub(ds, i) ds.UnitOfMeasure.Rows.Add(Nothing, "Unit " & i, True),
            Sub(ds) ds.UnitOfMeasure(0).UnitOfMeasureDescription = "kg")
        Assert.Equal("kg", saved.UnitOfMeasure(0).UnitOfMeasureDescription)
    End Sub

    <Fact>
    Public Sub VehicleIsMaintained()
        TestDb.Fresh()
        Dim a As New VehicleDataAdapter()
        Dim saved = Maintain(Of VehicleDataSet)(a, AddressOf a.FillPage,
            Sub(ds, i) ds.Vehicle.Rows.Add(Nothing, "PLATE" & i, "Van", "", 100 * i, False),
            Sub(ds) ds.Vehicle(0).VehicleCapacity = 50)
        Assert.Equal(50, saved.Vehicle(0).VehicleCapacity)
        ' FillSchema is expected to return one table, the same Vehicle table instance it
        ' configured in saved.
        Assert.Equal(New DataTable() {saved.Vehicle}, a.FillSchema(saved, SchemaType.Source))
    End Sub

    <Fact>
    Public Sub DeletingAVehicleThatADeliveryNamesFails()
        Dim db = TestDb.Fresh()
        ' The delivery names vehicle 1, so that vehicle is still in use when the test tries to
        ' delete it.
        db.Exec("INSERT INTO Vehicle (VehicleID, CarPlate) VALUES (1, 'ABC123'); INSERT INTO Delivery (VehicleID) VALUES (1)")
        Dim a As New VehicleDataAdapter()
        Dim ds As New VehicleDataSet()
        a.Fill(ds)
        ds.Vehicle(0).Delete()
        ' The delete is expected to surface as the adapter's own nested exception type during
        ' Update.
        Assert.Throws(Of VehicleDataAdapter.DeliveryInvalidDeleteException)(Sub() a.Update(ds))
    End Sub

End Class
