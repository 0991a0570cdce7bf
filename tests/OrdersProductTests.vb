' Exercises the Orders and Product data adapters against a TestDb that Seeded fills with the
' companies, employee, product type, packaging and product 7 that new rows point at. NewOrder and
' NewProduct build typed rows with every required column set and add them to a set. Most tests
' then call Update, read the database back through db.Exec, and refill fresh sets by ID, company,
' type or page to check what comes back. The refusal tests expect a typed exception from Update
' and unchanged row counts afterwards. The last test uses OrderReportDataSet purely in memory,
' with no adapter or database.
Imports RALBETO

''' <summary>
''' The Orders (with OrdersDetails) and Product (with ProductException) business components through their adapters,
''' and the order report set as a caller fills it.
''' </summary>
Public Class OrdersProductTests

    ''' <summary>Rows an order and a product point at: companies 1 and 2, employee 1, product 7.</summary>
    Private Shared Function Seeded() As TestDb
        ' Each test that touches the database starts from its own Seeded() call and builds on what
        ' it inserts.
        Dim db = TestDb.Fresh()
        ' Each string becomes the first two values, ID then name, and the remaining columns take
        ' the same fixed values, so companies 1 and 2 differ only in ID and name; 'Bolt' is what
        ' the exception test reads back as CompanyName for company 2.
        For Each c In {"1, 'Acme'", "2, 'Bolt'"}
            db.Exec("INSERT INTO Company (CompanyID, CompanyName, CompanyTruckRunNo, CompanyDeliveryPriority, CompanyTerminalNo, " &
                    "CompanyPricingLevel, CompanyInactive, CompanyAddress, CompanyWebsite, CompanyCode, SuburbID, StateID) VALUES (" & c & ", 1, 1, 1, 1, 0, '', '', 'C', 1, 1)")
        Next
        db.Exec("INSERT INTO Employee (EmployeeID, EmployeePositionID) VALUES (1, 1)")
        db.Exec("INSERT INTO ProductType (ProductTypeID, ProductType) VALUES (1, 'Meat')")
        db.Exec("INSERT INTO ProductPackaging (ProductPackagingID, ProductPackaging) VALUES (1, 'Box')")
        ' The single Cypher row carries type 'N', the CyhperType that product 7 here and
        ' NewProduct's rows use.
        db.Exec("INSERT INTO Cypher (CyhperType) VALUES ('N')")
        ' levels yields the names PriceLvl1 to PriceLvl20; the column list joins them and the
        ' VALUES list appends ", 9" twenty times, so both sides have twenty entries and each level
        ' gets 9.
        Dim levels = Enumerable.Range(1, 20).Select(Function(i) "PriceLvl" & i)
        ' Product 7 with code P7 and description Beef is what later tests fill by ID, refuse to
        ' duplicate and expect joined onto order lines.
        db.Exec("INSERT INTO Product (ProductID, ProductPLUCode, ProductDescription, ProductTypeID, ProductPackagingID, CyhperType, ProductCost, " &
                "ProductEANBarcode, ProductAccountingCode, ProductPrice, ProductInactive, ProductWeightBased, " & String.Join(", ", levels) &
                ") VALUES (7, 'P7', 'Beef', 1, 1, 'N', 5, 1, 'A', 9, 0, 0" & String.Concat(Enumerable.Repeat(", 9", 20)) & ")")
        Return db
    End Function

    ''' <summary>
    ''' Sets every Orders column the tests rely on except OrderID, and returns the added row so a
    ''' caller can link detail rows through its OrderID.
    ''' </summary>
    Private Shared Function NewOrder(ds As OrdersDataSet, companyID As Integer, orderNo As String) As OrdersDataSet.OrdersRow
        Dim o = ds.Orders.NewOrdersRow()
        o.EmployeeID = 1 : o.CompanyID = companyID : o.OrderNo = orderNo : o.OrderedDate = #2026-01-02#
        o.OrderCheckoutDate = #2026-01-03# : o.OrderInstructions = "" : o.OrderNote = "" : o.OrderDiscount = 0D
        o.OrderHalfPackaged = False : o.OrderPackaged = False : o.OrderPickup = False : o.OrderDelivery = False : o.OrderInactive = False
        ds.Orders.AddOrdersRow(o)
        Return o
    End Function

    ''' <summary>
    ''' ProductLocationID is left unset here; the location test sets it to 99 on the returned row
    ''' afterwards.
    ''' </summary>
    Private Shared Function NewProduct(ds As ProductDataSet, plu As String) As ProductDataSet.ProductRow
        Dim p = ds.Product.NewProductRow()
        p.ProductPLUCode = plu : p.ProductEANBarcode = 1 : p.ProductAccountingCode = "A" : p.ProductDescription = "Lamb"
        p.CyhperType = "N" : p.ProductTypeID = 1 : p.ProductPackagingID = 1 : p.ProductInactive = False : p.ProductWeightBased = False
        p.ProductPrice = 9D
        ' The untyped indexer lets the twenty price levels be set in a loop by column name.
        For i = 1 To 20 : p("PriceLvl" & i) = 9D : Next
        ds.Product.AddProductRow(p)
        Return p
    End Function

    ''' <summary>
    ''' Three orders, two for company 1 and one for company 2, plus one line on A1 are saved in a
    ''' single Update, then filtered, paged, counted, edited and deleted.
    ''' </summary>
    <Fact>
    Public Sub OrdersAreFilledPagedAndSavedWithTheirLines()
        Dim db = Seeded()
        Dim da As New OrdersDataAdapter()
        Dim ds As New OrdersDataSet()
        Dim o = NewOrder(ds, 1, "A1")
        NewOrder(ds, 1, "A2")
        NewOrder(ds, 2, "B1")
        Dim d = ds.OrdersDetails.NewOrdersDetailsRow()
        d.OrderID = o.OrderID : d.ProductID = 7 : d.OrderItemWeightBased = False : d.OrderItemType = "N" : d.ItemUnitPrice = 10D
        d.ItemQuantity = 2D : d.OrderItemQuantity = 2D : d.OrderItemWeight = 0D : d.ProductPick = False : d.PriceChangeReason = "" : d.OrderItemNote = "" : d.InPickingList = False
        ds.OrdersDetails.AddOrdersDetailsRow(d)
        ' One Update writes both the orders and the detail line, whose OrderID was taken from A1's
        ' in-memory row.
        da.Update(ds)
        ' A1's stored ID is read back by OrderNo and used for every later lookup, rather than
        ' o.OrderID.
        Dim id = CInt(db.Exec("SELECT OrderID FROM Orders WHERE OrderNo = 'A1'"))
        Assert.Equal(1L, db.Exec("SELECT COUNT(*) FROM OrdersDetails WHERE OrderID = @p0 AND ProductID = 7", id))

        Dim byCompany As New OrdersDataSet()
        da.FillByCompanyID(byCompany, 1)
        ' Only company 1's orders come back, A1 then A2; B1 belongs to company 2.
        Assert.Equal({"A1", "A2"}, byCompany.Orders.Select().Select(Function(r) CType(r, OrdersDataSet.OrdersRow).OrderNo))
        Dim mine = CType(byCompany.Orders.Rows.Find(id), OrdersDataSet.OrdersRow)
        ' The filled detail line carries the product description joined from product 7, Beef from
        ' Seeded.
        Assert.Equal("Beef", mine.GetOrdersDetailsRows().Single().ProductDescription)
        Dim page As New OrdersDataSet()
        ' With A1, A2 and B1 stored, start row 1 and page size 1 give A2, so the start row counts
        ' from 0; GetRecordCount still counts all 3 orders.
        da.FillPage(page, 1, 1)
        Assert.Equal("A2", page.Orders(0).OrderNo)
        Assert.Equal(3, da.GetRecordCount())

        mine.OrderNote = "call first"
        da.Update(byCompany)
        Assert.Equal("call first", db.Exec("SELECT OrderNote FROM Orders WHERE OrderID = @p0", id))
        ' Deleting the order and saving also clears its detail line, which is why OrdersDetails is
        ' expected to be empty afterwards.
        mine.Delete()
        da.Update(byCompany)
        Assert.Equal(0L, db.Exec("SELECT COUNT(*) FROM Orders WHERE OrderID = @p0", id))
        Assert.Equal(0L, db.Exec("SELECT COUNT(*) FROM OrdersDetails"))
    End Sub

    ''' <summary>
    ''' Company 99 has no row, so the save is refused with nothing written; an order that a Credits
    ''' row refers to cannot be deleted.
    ''' </summary>
    <Fact>
    Public Sub AnOrderOfAMissingCompanyOrOneACreditPointsAtIsRefused()
        Dim db = Seeded()
        Dim da As New OrdersDataAdapter()
        Dim ds As New OrdersDataSet()
        NewOrder(ds, 99, "X1")
        Assert.Throws(Of OrdersDataAdapter.CompanyForeignKeyNotFoundException)(Sub() da.Update(ds))
        Assert.Equal(0L, db.Exec("SELECT COUNT(*) FROM Orders"))

        Dim kept As New OrdersDataSet()
        NewOrder(kept, 1, "C1")
        da.Update(kept)
        ' The credit goes straight into the database, pointing at kept's order ID as read after
        ' the Update.
        db.Exec("INSERT INTO Credits (CreditID, OrderID) VALUES (1, @p0)", kept.Orders(0).OrderID)
        Dim filled As New OrdersDataSet()
        ' The order is refilled into a fresh set so the Delete applies to a row loaded from the
        ' database.
        da.Fill(filled, kept.Orders(0).OrderID)
        filled.Orders(0).Delete()
        Assert.Throws(Of OrdersDataAdapter.CreditsInvalidDeleteException)(Sub() da.Update(filled))
        Assert.Equal(1L, db.Exec("SELECT COUNT(*) FROM Orders"))
    End Sub

    ''' <summary>
    ''' Seeded's product insert gives no CompanyTypeID; saving an edit through the adapter leaves it
    ''' reading 0, and an order line for that product still saves.
    ''' </summary>
    <Fact>
    Public Sub AnOrderLineForAProductSavedWithNoCompanyTypeIsSaved()
        Dim db = Seeded()
        Dim products As New ProductDataSet()
        Dim pda As New ProductDataAdapter()
        pda.Fill(products, 7)
        products.Product(0).ProductDescription = "Veal"
        pda.Update(products)
        Assert.Equal(0L, db.Exec("SELECT CompanyTypeID FROM Product WHERE ProductID = 7"))
        Dim ds As New OrdersDataSet()
        Dim d = ds.OrdersDetails.NewOrdersDetailsRow()
        ' NewOrder runs inline, and its row's OrderID links the detail line to the new order.
        d.OrderID = NewOrder(ds, 1, "A1").OrderID : d.ProductID = 7 : d.OrderItemWeightBased = False : d.OrderItemType = "N" : d.ItemUnitPrice = 10D
        d.ItemQuantity = 2D : d.OrderItemQuantity = 2D : d.OrderItemWeight = 0D : d.ProductPick = False : d.PriceChangeReason = "" : d.OrderItemNote = "" : d.InPickingList = False
        ds.OrdersDetails.AddOrdersDetailsRow(d)
        Call New OrdersDataAdapter().Update(ds)
        Assert.Equal(1L, db.Exec("SELECT COUNT(*) FROM OrdersDetails WHERE ProductID = 7"))
    End Sub

    ''' <summary>
    ''' P8 and P9 are saved with an exception price of 8.5 for company 2 on P8, then filtered by
    ''' type, paged, edited and deleted.
    ''' </summary>
    <Fact>
    Public Sub ProductsAreFilledPagedAndSavedWithTheirExceptions()
        Dim db = Seeded()
        Dim da As New ProductDataAdapter()
        Dim ds As New ProductDataSet()
        Dim p = NewProduct(ds, "P8")
        NewProduct(ds, "P9")
        Dim e = ds.ProductException.NewProductExceptionRow()
        e.ProductID = p.ProductID : e.CompanyID = 2 : e.ExceptionPrice = 8.5D : e.ExceptionStartDate = #2026-01-01#
        e.ExceptionEndDate = #2026-12-31# : e.ExceptionDateRequired = True : e.ExceptionActive = True
        ds.ProductException.AddProductExceptionRow(e)
        da.Update(ds)
        Dim id = CInt(db.Exec("SELECT ProductID FROM Product WHERE ProductPLUCode = 'P8'"))
        Assert.Equal(8.5D, CDec(db.Exec("SELECT ExceptionPrice FROM ProductException WHERE ProductID = @p0 AND CompanyID = 2", id)))

        Dim byType As New ProductDataSet()
        da.FillByProductTypeID(byType, 1)
        ' Type 1 holds three products: P7 from Seeded plus P8 and P9.
        Assert.Equal(3, byType.Product.Count)
        ' The exception row carries the company name joined in, and company 2 is Bolt.
        Assert.Equal("Bolt", byType.Product.FindByProductID(id).GetProductExceptionRows().Single().CompanyName)
        Dim page As New ProductDataSet()
        ' Start row 1 and size 1 skip P7 and return P8, the second product.
        da.FillPage(page, 1, 1)
        Assert.Equal("P8", page.Product(0).ProductPLUCode)

        byType.Product.FindByProductID(id).ProductDescription = "Mutton"
        da.Update(byType)
        Assert.Equal("Mutton", db.Exec("SELECT ProductDescription FROM Product WHERE ProductID = @p0", id))
        ' Deleting P8 and saving also removes its exception row, which is why ProductException is
        ' expected to be empty.
        byType.Product.FindByProductID(id).Delete()
        da.Update(byType)
        Assert.Equal(0L, db.Exec("SELECT COUNT(*) FROM Product WHERE ProductID = @p0", id))
        Assert.Equal(0L, db.Exec("SELECT COUNT(*) FROM ProductException"))
    End Sub

    ''' <summary>
    ''' Fill without an ID loads every product, only P7 here; the untyped path must create a table
    ''' named Product.
    ''' </summary>
    <Fact>
    Public Sub ProductsAreFilledThroughIDataAdapter()
        Seeded()
        Dim da As New ProductDataAdapter()
        da.GetFillParameters()
        Dim typed As New ProductDataSet()
        da.Fill(typed)
        Assert.Equal(1, typed.Product.Rows.Count)
        Dim plain As New DataSet()
        ' The cast reaches the IDataAdapter Fill, which fills a plain DataSet rather than the
        ' typed set.
        CType(New ProductDataAdapter(), IDataAdapter).Fill(plain)
        Assert.Equal("P7", plain.Tables("Product").Rows(0)("ProductPLUCode"))
    End Sub

    <Fact>
    Public Sub AProductInAMissingLocationOrOnASpecialIsRefused()
        Dim db = Seeded()
        Dim da As New ProductDataAdapter()
        Dim ds As New ProductDataSet()
        ' No ProductLocation row has ID 99, so the save is refused and only P7 remains.
        NewProduct(ds, "P8").ProductLocationID = 99
        Assert.Throws(Of ProductDataAdapter.ProductLocationForeignKeyNotFoundException)(Sub() da.Update(ds))
        Assert.Equal(1L, db.Exec("SELECT COUNT(*) FROM Product"))

        ' A code that a unique index already holds is refused too.
        db.Exec("CREATE UNIQUE INDEX ProductPLUCodeUnique ON Product (ProductPLUCode)")
        Dim dup As New ProductDataSet()
        NewProduct(dup, "P7")
        Assert.Throws(Of Deklarit.DuplicateKeyException)(Sub() da.Update(dup))
        Assert.Equal(1L, db.Exec("SELECT COUNT(*) FROM Product"))

        ' A SpecialsProducts row pointing at product 7 makes deleting it invalid, so the Delete is
        ' refused and the count stays 1.
        db.Exec("INSERT INTO SpecialsProducts (SpecialID, SpecialPrice, ProductID) VALUES (1, 5, 7)")
        Dim filled As New ProductDataSet()
        da.Fill(filled, 7)
        filled.Product(0).Delete()
        Assert.Throws(Of ProductDataAdapter.SpecialsProductsInvalidDeleteException)(Sub() da.Update(filled))
        Assert.Equal(1L, db.Exec("SELECT COUNT(*) FROM Product"))
    End Sub

    ''' <summary>
    ''' A child row deleted while its parent row stays Unchanged must still be deleted on Update.
    ''' </summary>
    <Fact>
    Public Sub ALineDeletedUnderAnUnchangedOrderOrProductIsDeleted()
        Dim db = Seeded()
        ' An exception for product 7, order 5 and its one line are inserted directly, so both sets
        ' are filled from the database.
        db.Exec("INSERT INTO ProductException (ProductID, CompanyID, ExceptionPrice) VALUES (7, 2, 8)")
        db.Exec("INSERT INTO Orders (OrderID, OrderNote, OrderDelivery, OrderHalfPackaged, OrderPackaged, OrderPickup, OrderNo, OrderedDate, " &
                "OrderInstructions, OrderCheckoutDate, OrderInactive, EmployeeID, CompanyID) VALUES (5, '', 0, 0, 0, 0, 'A1', '2026-01-02 00:00:00', '', '2026-01-03 00:00:00', 0, 1, 1)")
        db.Exec("INSERT INTO OrdersDetails (OrderID, ProductID, InPickingList, OrderItemWeightBased, OrderItemType, ItemUnitPrice, ItemQuantity, OrderItemQuantity, OrderItemWeight, " &
                "ProductPick, PriceChangeReason, OrderItemNote) VALUES (5, 7, 0, 0, 'N', 10, 2, 2, 0, 0, '', '')")
        Dim products As New ProductDataSet(), pa As New ProductDataAdapter()
        pa.Fill(products, 7)
        ' Only the child row is deleted; the Product row keeps its loaded state.
        products.ProductException(0).Delete()
        pa.Update(products)
        Dim orders As New OrdersDataSet(), oa As New OrdersDataAdapter()
        oa.Fill(orders, 5)
        orders.OrdersDetails(0).Delete()
        oa.Update(orders)
        Assert.Equal({0L, 0L}, {db.Exec("SELECT COUNT(*) FROM ProductException"), db.Exec("SELECT COUNT(*) FROM OrdersDetails")})
    End Sub

    ''' <summary>
    ''' Two weight-based lines of 1.4 each on order 5; the test expects the filled order's picked
    ''' weight to read back as 3.
    ''' </summary>
    <Fact>
    Public Sub AnOrdersPickedWeightIsTheSumOfItsLinesWeights()
        Dim db = Seeded()
        ' Each name comes with its leading ", ", so the same string serves as both the column list
        ' and the SELECT list, copying product 7's twenty price levels onto product 8.
        Dim levels = String.Concat(Enumerable.Range(1, 20).Select(Function(i) ", PriceLvl" & i))
        db.Exec("INSERT INTO Product (ProductID, ProductPLUCode, ProductDescription, ProductTypeID, ProductPackagingID, CyhperType, ProductEANBarcode, " &
                "ProductAccountingCode, ProductPrice, ProductInactive, ProductWeightBased" & levels & ") SELECT 8, 'P8', 'Lamb', 1, 1, 'N', 2, 'A', 9, 0, 1" & levels & " FROM Product WHERE ProductID = 7")
        db.Exec("INSERT INTO Orders (OrderID, OrderNote, OrderDelivery, OrderHalfPackaged, OrderPackaged, OrderPickup, OrderNo, OrderedDate, " &
                "OrderInstructions, OrderCheckoutDate, OrderInactive, EmployeeID, CompanyID) VALUES (5, '', 0, 0, 0, 0, 'A1', '2026-01-02 00:00:00', '', '2026-01-03 00:00:00', 0, 1, 1)")
        ' One line per product, both weight-based with weight 1.4.
        For Each product In {7, 8}
            db.Exec("INSERT INTO OrdersDetails (OrderID, ProductID, InPickingList, OrderItemWeightBased, OrderItemType, ItemUnitPrice, ItemQuantity, OrderItemQuantity, OrderItemWeight, " &
                    "ProductPick, PriceChangeReason, OrderItemNote) VALUES (5, @p0, 0, 1, 'N', 10, 1, 1, 1.4, 0, '', '')", product)
        Next
        Dim ds As New OrdersDataSet()
        Call New OrdersDataAdapter().Fill(ds, 5)
        Assert.Equal(3, ds.Orders(0).OrderTotalItemPickedWeight)
    End Sub

    ''' <summary>
    ''' No database is used: the caller adds a report row by hand and reads it back through the
    ''' typed accessors.
    ''' </summary>
    <Fact>
    Public Sub ACallerFillsTheOrderReportAndReadsTheTypedRowsBack()
        Dim ds As New OrderReportDataSet()
        Dim r = ds.OrdersDetails.NewOrdersDetailsRow()
        r.OrderID = 5 : r.CompanyName = "Acme" : r.ProductDescription = "Beef" : r.ItemTotalPrice = 25D : r.OrderExported = True
        ds.OrdersDetails.Rows.Add(r)
        Dim row = ds.OrdersDetails(0)
        Assert.Equal(1, ds.OrdersDetails.Count)
        Assert.Equal("Acme", row.CompanyName)
        Assert.Equal(25D, row.ItemTotalPrice)
        Assert.True(row.OrderExported)
        ' OrderNo was never assigned, so it reads as null.
        Assert.True(row.IsOrderNoNull())
    End Sub
End Class
