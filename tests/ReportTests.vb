' Checks each report adapter and reader against a fixed seed: Seed builds two companies, two
' products and four orders through AddCompany, AddOrder and AddLine, and each test fills a
' report's DataSet, or opens its reader, for JanStart to JanEnd and compares OrderIDs and totals.
' Ids reads an integer column from a table, or drains and disposes a reader. LineTotal adds up
' ItemTotalPrice, and PlainIds sets fill parameters by position before filling an untyped DataSet
' through IDataAdapter. Several tests add rows or change columns after Seed to reach a case the
' seed lacks.
Imports RALBETO

''' <summary>
''' The reports: each report is filled through its adapter, or its reader
''' opened, for January on the orders Seed inserts, and the rows and totals it returns are checked.
''' </summary>
Public Class ReportTests
    Private Shared ReadOnly JanStart As Date = #1/1/2026#
    ''' <summary>
    ''' JanEnd is the last second of the month, so orders checked out on its final day still fall
    ''' inside, while order 4 lies after it.
    ''' </summary>
    Private Shared ReadOnly JanEnd As Date = #1/31/2026 11:59:59 PM#

    ''' <summary>
    ''' Companies 1 Acme (group 1 North) and 2 Bolt (group 2 South, CompanyCustomText5 Y), products
    ''' 1 beef (sold by weight, product group 1) and 2 lamb (by count, product group 2), and orders
    ''' checked out the day after they were made:
    ''' 1 Acme, 10 Jan: 2.5 kg beef at 10 (25) and 3 of 4 lamb asked at 4 (12): 37, weight 3, discount 2;
    ''' 2 Bolt, 12 Jan: 2 lamb at 4 (8), weight 1;
    ''' 3 Acme, 15 Jan: none of 5 lamb asked, "Not Available N/A": 0;
    ''' 4 Acme, 20 Feb: 1 kg beef at 10, outside January.
    ''' </summary>
    Private Shared Function Seed() As TestDb
        Dim db = TestDb.Fresh()
        ' One Exec runs several statements that insert the lookup rows companies and products
        ' refer to; tests later expect SuburbName Carlton, GroupName North and
        ' ProductGroupDescription Meat from here.
        db.Exec("INSERT INTO [EmployeePosition] ([EmployeePositionID], [EmployeePosition]) VALUES (1, 'Packer');
            INSERT INTO [Employee] ([EmployeeID], [EmployeeFirstName], [EmployeeLastName], [EmployeePositionID]) VALUES (1, 'Ann', 'Lee', 1);
            INSERT INTO [Group] ([GroupID], [GroupName], [GroupActive]) VALUES (1, 'North', 1), (2, 'South', 1);
            INSERT INTO [State] ([StateID], [StateName]) VALUES (1, 'VIC');
            INSERT INTO [Suburb] ([SuburbID], [SuburbName], [SuburbPostcode]) VALUES (1, 'Carlton', '3053');
            INSERT INTO [CompanyType] ([CompanyTypeID], [CompanyTypeDesc], [CompanyTypeInactive]) VALUES (1, 'Shop', 0);
            INSERT INTO [Specie] ([SpecieCode], [SpecieDescription]) VALUES (1, 'Cow');
            INSERT INTO [ProductGroup] ([ProductGroupID], [ProductGroupDescription], [ProductGroupActive]) VALUES (1, 'Meat', 1), (2, 'Lamb', 1);
            INSERT INTO [ProductType] ([ProductTypeID], [ProductType]) VALUES (1, 'Fresh');
            INSERT INTO [ProductPackaging] ([ProductPackagingID], [ProductPackaging]) VALUES (1, 'Box');")
        AddCompany(db, 1, "Acme", 1, "N")
        AddCompany(db, 2, "Bolt", 2, "Y")
        ' prices is ", [PriceLvl1]" through ", [PriceLvl20]": used as is in the column list, and
        ' with each "[" replaced by "0 AS [" it gives every price level 0 under its own name in
        ' both SELECTs of the UNION.
        Dim prices = String.Concat(Enumerable.Range(1, 20).Select(Function(i) ", [PriceLvl" & i & "]"))
        db.Exec("INSERT INTO [Product] ([ProductID], [ProductPLUCode], [ProductDescription], [ProductWeightBased], [SpecieCode], [ProductGroupID], [ProductTypeID], [ProductPackagingID], [ProductEANBarcode], [ProductAccountingCode], [ProductPrice], [ProductCost], [ProductInactive], [CyhperType]" & prices & ")
            SELECT 1, 'P1', 'Beef', 1, 1, 1, 1, 1, 9300000000001, 'A1', 10, 6, 0, 'A'" & prices.Replace("[", "0 AS [") & "
            UNION ALL SELECT 2, 'P2', 'Lamb', 0, 1, 2, 1, 1, 9300000000002, 'A2', 4, 3, 0, 'A'" & prices.Replace("[", "0 AS [") & ";")
        ' Each array is product, weight, quantity supplied, unit price, by weight, quantity asked:
        ' order 1 is 2.5 × 10 = 25 for beef plus 3 × 4 = 12 for lamb, a cost of 37 and weight 2.5
        ' + 0.5 = 3.
        AddOrder(db, 1, 1, "2026-01-10", {1, 2.5D, 1D, 10D, True, 1D}, {2, 0.5D, 3D, 4D, False, 4D})
        ' AddOrder always writes a discount of 0, so order 1's discount of 2 is set afterwards,
        ' giving 37 − 2 = 35 with discount.
        db.Exec("UPDATE [Orders] SET [OrderDiscount] = 2 WHERE [OrderID] = 1")
        AddOrder(db, 2, 2, "2026-01-12", {2, 1D, 2D, 4D, False, 2D})
        ' The seventh element is the line note; with nothing supplied, order 3 costs 0.
        AddOrder(db, 3, 1, "2026-01-15", {2, 0D, 0D, 4D, False, 5D, "Not Available N/A"})
        AddOrder(db, 4, 1, "2026-02-20", {1, 1D, 1D, 10D, True, 1D})
        Return db
    End Function

    ''' <summary>
    ''' Inserts company id (code C-id, truck run id) of a company group (or none), in suburb and
    ''' state 1.
    ''' </summary>
    Private Shared Sub AddCompany(db As TestDb, id As Integer, name As String, group As Object, customText5 As String, Optional inactive As Boolean = False)
        ' @p0 fills both CompanyID and CompanyTruckRunNo, and group is an Object so callers can
        ' pass Nothing for a company with no group.
        db.Exec("INSERT INTO [Company] ([CompanyID], [CompanyCode], [CompanyName], [GroupID], [CompanyTruckRunNo], [CompanyCustomText5], [CompanyTel], [CompanyAddress], [SuburbID], [StateID], [CompanyTypeID], [CompanyDeliveryPriority], [CompanyCreditDays], [CompanyInactive], [CompanyPricingLevel], [CompanyTerminalNo], [CompanyWebsite])
            VALUES (@p0, @p1, @p2, @p3, @p0, @p4, '555', '1 Road', 1, 1, 1, 1, '30', @p5, 1, 1, '')", id, "C-" & id, name, group, customText5, inactive)
    End Sub

    ''' <summary>
    ''' Inserts order id (number SO-id, by employee 1) of a company, made the day before its
    ''' checkout, with its lines.
    ''' </summary>
    Private Shared Sub AddOrder(db As TestDb, id As Integer, company As Integer, checkout As String, ParamArray lines As Object()())
        ' OrderedDate is one day before checkout, and both are written at 08:00 in the range's
        ' date format.
        Dim checkoutDate = Date.Parse(checkout)
        ' OrderNo is SO-id, which the shortage reader test filters on; every flag and the discount
        ' start at 0.
        db.Exec("INSERT INTO [Orders] ([OrderID], [OrderNo], [OrderAccountID], [CompanyID], [EmployeeID], [OrderedDate], [OrderCheckoutDate], [OrderDiscount], [OrderPackaged], [OrderHalfPackaged], [OrderReady], [OrderInactive], [OrderExported], [OrderNote], [OrderDelivery], [OrderPickup], [OrderInstructions])
            VALUES (@p0, @p1, @p2, @p3, 1, @p4, @p5, 0, 0, 0, 0, 0, 0, '', 0, 0, '')", id, "SO-" & id, "AC-" & id, company, checkoutDate.AddDays(-1).ToString("yyyy-MM-dd 08:00:00"), checkoutDate.ToString("yyyy-MM-dd 08:00:00"))
        For Each line In lines
            AddLine(db, id, line)
        Next
    End Sub

    ''' <summary>
    ''' Inserts an order line: product, weight, quantity supplied, unit price, priced by weight,
    ''' quantity asked and an optional note.
    ''' </summary>
    Private Shared Sub AddLine(db As TestDb, order As Integer, line As Object())
        ' The optional seventh element becomes the note, otherwise an empty string; ProductPick
        ' starts at 0, which the production test overrides for order 2.
        db.Exec("INSERT INTO [OrdersDetails] ([OrderID], [ProductID], [OrderItemWeight], [OrderItemQuantity], [ItemUnitPrice], [OrderItemWeightBased], [ItemQuantity], [OrderItemNote], [OrderItemType], [ProductPick], [InPickingList], [PriceChangeReason])
            VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, 'Kg', 0, 0, '')", order, line(0), line(1), line(2), line(3), line(4), line(5), If(line.Length > 6, line(6), ""))
    End Sub

    ''' <summary>The integer column of each row (of a filled table or, read to its end and closed, of a reader).</summary>
    Private Shared Function Ids(table As DataTable, name As String) As Integer()
        ' Values come in the table's row order, which is what the tests' ordered arrays compare
        ' against.
        Return table.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(name))).ToArray()
    End Function

    Private Shared Function Ids(reader As IDataReader, name As String) As Integer()
        Dim values As New List(Of Integer)
        ' Using disposes the reader once every row is read, so each call needs a freshly opened
        ' reader.
        Using reader
            While reader.Read()
                values.Add(CInt(reader(name)))
            End While
        End Using
        Return values.ToArray()
    End Function

    Private Shared Function LineTotal(table As OrdersDetailsReportDataSet.OrdersDetailsDataTable) As Decimal
        Return table.Rows.Cast(Of OrdersDetailsReportDataSet.OrdersDetailsRow)().Sum(Function(r) r.ItemTotalPrice)
    End Function

    <Fact>
    Public Sub AccountingExportListsTheRangesOrdersThatCostSomething()
        Seed()
        Dim ds As New AccountingExportDataSet()
        Call New AccountingExportDataAdapter().Fill(ds, JanStart, JanEnd)
        Assert.Equal({1, 2}, Ids(ds.Orders, "OrderID"))
        Assert.Equal(37D, ds.Orders(0).OrderTotalCost)
        Assert.Equal(3D, ds.Orders(0).OrderTotalWeight)
        Assert.Equal({1, 2, 3}, Ids(New AccountingExportDataReader().Open(JanStart, JanEnd), "OrderID"))
    End Sub

    <Fact>
    Public Sub AccountingExport2LeavesOutCompaniesMarkedY()
        Seed()
        Dim ds As New AccountingExport2DataSet()
        Call New AccountingExport2DataAdapter().Fill(ds, JanStart, JanEnd)
        Assert.Equal({1}, Ids(ds.Orders, "OrderID"))
        Assert.Equal(37D, ds.Orders(0).OrderTotalCost)
    End Sub

    <Fact>
    Public Sub AccountingExportGroupListsOneCompanyGroupsOrders()
        Seed()
        Dim ds As New AccountingExportGroupDataSet()
        Call New AccountingExportGroupDataAdapter().Fill(ds, JanStart, JanEnd, 1)
        ' Group 1 is Acme's, and unlike AccountingExport the zero-cost order 3 is kept.
        Assert.Equal({1, 3}, Ids(ds.Orders, "OrderID"))
        Assert.Equal({37D, 0D}, ds.Orders.Rows.Cast(Of OrdersReportDataSet.OrdersRow)().Select(Function(r) r.OrderTotalCost))
        Assert.Equal("North", ds.Orders(0)("GroupName"))
        Assert.Equal({1, 3}, Ids(New AccountingExportGroupDataReader().Open(JanStart, JanEnd, 1), "OrderID"))
    End Sub

    <Fact>
    Public Sub AccountingExportCompanyProductListsOneProductsLines()
        Seed()
        Dim ds As New AccountingExportCompanyProductDataSet()
        Call New AccountingExportCompanyProductDataAdapter().Fill(ds, JanStart, JanEnd, 2)
        Assert.Equal({1, 2, 3}, Ids(ds.OrdersDetails, "OrderID"))
        ' Product 2's lines are order 1's 12, order 2's 8 and order 3's 0, which sum to 20.
        Assert.Equal(20D, LineTotal(ds.OrdersDetails))
        Assert.Equal({1, 2, 3}, Ids(New AccountingExportCompanyProductDataReader().Open(JanStart, JanEnd, 2), "OrderID"))
    End Sub

    <Fact>
    Public Sub AccountingExportGroupProductListsOneProductGroupsLines()
        Seed()
        Dim ds As New AccountingExportGroupProductDataSet()
        Call New AccountingExportGroupProductDataAdapter().Fill(ds, JanStart, JanEnd, 1)
        Assert.Equal({1}, Ids(ds.OrdersDetails, "OrderID"))
        ' Product group 1 holds only beef, so just order 1's 2.5 × 10 = 25 line remains.
        Assert.Equal(25D, LineTotal(ds.OrdersDetails))
        Assert.Equal("Meat", ds.OrdersDetails(0)("ProductGroupDescription"))
        Assert.Equal({1}, Ids(New AccountingExportGroupProductDataReader().Open(JanStart, JanEnd, 1), "OrderID"))
    End Sub

    <Fact>
    Public Sub AccountingExportProductListsTheRangesLines()
        Seed()
        Dim ds As New AccountingExportProductDataSet()
        Call New AccountingExportProductDataAdapter().Fill(ds, JanStart, JanEnd)
        Assert.Equal({1, 1, 2, 3}, Ids(ds.OrdersDetails, "OrderID"))
        ' All four January lines sum to 25 + 12 + 8 + 0 = 45.
        Assert.Equal(45D, LineTotal(ds.OrdersDetails))
        Assert.Equal({1, 1, 2, 3}, Ids(New AccountingExportProductDataReader().Open(JanStart, JanEnd), "OrderID"))
    End Sub

    <Fact>
    Public Sub AccountingExportProduct2LeavesOutCompaniesMarkedY()
        Seed()
        Dim ds As New AccountingExportProduct2DataSet()
        Call New AccountingExportProduct2DataAdapter().Fill(ds, JanStart, JanEnd)
        Assert.Equal({1, 1, 3}, Ids(ds.OrdersDetails, "OrderID"))
        ' Dropping company 2 removes order 2's 8, leaving 45 − 8 = 37.
        Assert.Equal(37D, LineTotal(ds.OrdersDetails))
    End Sub

    <Fact>
    Public Sub AccountingExportProductCompanyListsOneCompanysLines()
        Seed()
        Dim ds As New AccountingExportProductCompanyDataSet()
        Call New AccountingExportProductCompanyDataAdapter().Fill(ds, JanStart, JanEnd, 2)
        Assert.Equal({2}, Ids(ds.OrdersDetails, "OrderID"))
        ' Company 2's single order has one lamb line, 2 × 4 = 8.
        Assert.Equal(8D, LineTotal(ds.OrdersDetails))
        Assert.Equal({2}, Ids(New AccountingExportProductCompanyDataReader().Open(JanStart, JanEnd, 2), "OrderID"))
    End Sub

    <Fact>
    Public Sub AccountingExportProductGroupListsOneCompanyGroupsLines()
        Seed()
        Dim ds As New AccountingExportProductGroupDataSet()
        ' Company group 2 holds only Bolt, so the result matches the company 2 case above.
        Call New AccountingExportProductGroupDataAdapter().Fill(ds, JanStart, JanEnd, 2)
        Assert.Equal({2}, Ids(ds.OrdersDetails, "OrderID"))
        Assert.Equal(8D, LineTotal(ds.OrdersDetails))
        Assert.Equal({2}, Ids(New AccountingExportProductGroupDataReader().Open(JanStart, JanEnd, 2), "OrderID"))
    End Sub

    ''' <summary>The OrderIDs a plain DataSet gets through an adapter's IDataAdapter Fill, with the fill parameters set to values.</summary>
    Private Shared Function PlainIds(adapter As IDataAdapter, table As String, ParamArray values As Object()) As Integer()
        ' Parameters are set by position, so values must come in the order the typed Fill takes
        ' them: start, end, then any ID.
        Dim p = adapter.GetFillParameters()
        For i = 0 To values.Length - 1
            p(i).Value = values(i)
        Next
        Dim ds As New DataSet()
        adapter.Fill(ds)
        Return Ids(ds.Tables(table), "OrderID")
    End Function

    <Fact>
    Public Sub AccountingExportsFillAPlainDataSet()
        Seed()
        Assert.Equal({1, 2}, PlainIds(New AccountingExportDataAdapter(), "Orders", JanStart, JanEnd))
        Assert.Equal({1, 3}, PlainIds(New AccountingExportGroupDataAdapter(), "Orders", JanStart, JanEnd, 1))
        Assert.Equal({1, 2, 3}, PlainIds(New AccountingExportCompanyProductDataAdapter(), "OrdersDetails", JanStart, JanEnd, 2))
        Assert.Equal({1}, PlainIds(New AccountingExportGroupProductDataAdapter(), "OrdersDetails", JanStart, JanEnd, 1))
        Assert.Equal({1, 1, 2, 3}, PlainIds(New AccountingExportProductDataAdapter(), "OrdersDetails", JanStart, JanEnd))
        Assert.Equal({2}, PlainIds(New AccountingExportProductCompanyDataAdapter(), "OrdersDetails", JanStart, JanEnd, 2))
        Dim group As New AccountingExportGroupDataAdapter(), page As New DataSet()
        Dim p = group.GetFillParameters()
        p(0).Value = JanStart : p(1).Value = JanEnd : p(2).Value = 1
        ' With the parameters set directly, start 0 and size 1 return only the first of group 1's
        ' orders 1 and 3.
        group.FillPage(page, 0, 1)
        Assert.Equal({1}, Ids(page.Tables("Orders"), "OrderID"))
    End Sub

    ''' <summary>Acme's January orders are 1, 3 (nothing supplied) and 5: the page after the first two holds order 5.</summary>
    <Fact>
    Public Sub AccountingExport2PageAfterStartRowOrders()
        Dim db = Seed()
        ' Order 5 for Acme is one beef line costing 10, inside the range.
        AddOrder(db, 5, 1, "2026-01-20", {1, 1D, 1D, 10D, True, 1D})
        Dim ds As New AccountingExport2DataSet()
        Call New AccountingExport2DataAdapter().FillPage(ds, JanStart, JanEnd, 2, 10)
        Assert.Equal({5}, Ids(ds.Orders, "OrderID"))
    End Sub

    <Fact>
    Public Sub AccountingExportProduct2CountsWhatItsFilterKeeps()
        Seed()
        ' The filter text refers to the query's T1 alias; keeping product 2 gives orders 1 and 3,
        ' and GetRecordCount applies the same filter, giving 2.
        Dim da As New AccountingExportProduct2DataAdapter() With {.Filter = "T1.[ProductID] = 2"}
        Dim ds As New AccountingExportProduct2DataSet()
        da.Fill(ds, JanStart, JanEnd)
        Assert.Equal({1, 3}, Ids(ds.OrdersDetails, "OrderID"))
        Assert.Equal(2, da.GetRecordCount(JanStart, JanEnd))
    End Sub

    <Fact>
    Public Sub CustomerSalesRptViewFindsActiveOrdersByCompanyName()
        Seed()
        Dim ds As New CustomerSalesRptViewDataSet()
        ' "cm" is part of Acme's name, so Acme's orders 1 and 3 come back.
        Call New CustomerSalesRptViewDataAdapter().Fill(ds, "cm", JanStart, JanEnd)
        Assert.Equal({1, 3}, Ids(ds.Orders, "OrderID"))
        Assert.Equal(37D, ds.Orders(0).OrderTotalCost)
        Assert.Equal(3D, ds.Orders(0).OrderTotalWeight)
    End Sub

    <Fact>
    Public Sub DeliveryPriorityDetailsListsActiveCompanies()
        Dim db = Seed()
        ' Company 3 is inactive with no group, so it is left out and companies 1 and 2 remain.
        AddCompany(db, 3, "Old", Nothing, "N", True)
        Dim ds As New DeliveryPriorityDetailsDataSet()
        Call New DeliveryPriorityDetailsDataAdapter().Fill(ds)
        Assert.Equal({1, 2}, Ids(ds.Company, "CompanyID"))
        Assert.Equal("Carlton", ds.Company(0)("SuburbName"))
        Assert.Equal({1, 2}, Ids(New DeliveryPriorityDetailsDataReader().Open(), "CompanyID"))
        ' With the filter on Bolt, only one company is counted.
        Assert.Equal(1, New DeliveryPriorityDetailsDataAdapter() With {.Filter = "T1.[CompanyName] = 'Bolt'"}.GetRecordCount())
    End Sub

    <Fact>
    Public Sub ProductSaleSummaryListsOneCompanysSaleLines()
        Dim db = Seed()
        ' Order 1's first line is saved again, after all the others; the lines still come in key order.
        db.Exec("DELETE FROM [OrdersDetails] WHERE [OrderID] = 1 AND [ProductID] = 1")
        AddLine(db, 1, {1, 2.5D, 1D, 10D, True, 1D})
        Dim ds As New dvProductSaleSummaryDataSet()
        Call New dvProductSaleSummaryDataAdapter().Fill(ds, JanStart, JanEnd, 1)
        Assert.Equal({"P1", "P2", "P2"}, ds.OrdersDetails.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("ProductPLUCode"))))
        Assert.Equal(37D, LineTotal(ds.OrdersDetails))
        Dim page As New dvProductSaleSummaryDataSet()
        ' Company 1 with start row 0 and size 1 returns only the first line in key order, P1.
        Call New dvProductSaleSummaryDataAdapter().FillPage(page, JanStart, JanEnd, 1, 0, 1)
        Assert.Equal("P1", page.OrdersDetails.Rows.Cast(Of DataRow)().Single()("ProductPLUCode"))
    End Sub

    <Fact>
    Public Sub OrderCompanyDataDateRangeListsOneCompanysOrdersWithDiscount()
        ' With order 3's discount NULL, its with-discount total still reads 0, while order 1's is
        ' 37 − 2 = 35.
        Seed().Exec("UPDATE [Orders] SET [OrderDiscount] = NULL WHERE [OrderID] = 3")
        Dim ds As New OrderCompanyDataDateRangeDataSet()
        Call New OrderCompanyDataDateRangeDataAdapter().Fill(ds, JanStart, JanEnd, 1)
        Assert.Equal({1, 3}, Ids(ds.Orders, "OrderID"))
        Assert.Equal(37D, ds.Orders(0).OrderTotalCost)
        Assert.Equal(35D, ds.Orders(0).OrderTotalCostWithDiscount)
        Assert.Equal(0D, ds.Orders(1).OrderTotalCostWithDiscount)
        Assert.Equal({1, 3}, Ids(New OrderCompanyDataDateRangeDataReader().Open(JanStart, JanEnd, 1), "OrderID"))
    End Sub

    <Fact>
    Public Sub OrderDataDateRangeListsTheRangesOrdersWithDiscount()
        ' Order 2's NULL discount leaves its with-discount total equal to its cost of 8.
        Seed().Exec("UPDATE [Orders] SET [OrderDiscount] = NULL WHERE [OrderID] = 2")
        Dim ds As New OrderDataDateRangeDataSet()
        Call New OrderDataDateRangeDataAdapter().Fill(ds, JanStart, JanEnd)
        Assert.Equal({1, 2, 3}, Ids(ds.Orders, "OrderID"))
        Assert.Equal(35D, ds.Orders(0).OrderTotalCostWithDiscount)
        Assert.Equal(8D, ds.Orders(1).OrderTotalCost)
        Assert.Equal(8D, ds.Orders(1).OrderTotalCostWithDiscount)
        Assert.Equal({1, 2, 3}, Ids(New OrderDataDateRangeDataReader().Open(JanStart, JanEnd), "OrderID"))
    End Sub

    <Fact>
    Public Sub OrderDataDetailsDateRangeReaderLoadsIntoItsSet()
        Seed()
        Dim ds As New OrderDataDetailsDateRangeDataSet()
        ' DataTable.Load reads the opened reader straight into the typed table.
        ds.OrdersDetails.Load(New OrderDataDetailsDateRangeDataReader().Open(JanStart, JanEnd))
        Assert.Equal({1, 1, 2, 3}, Ids(ds.OrdersDetails, "OrderID"))
    End Sub

    <Fact>
    Public Sub OrderShortagesListsLinesShortOfWhatWasAsked()
        Seed()
        Dim ds As New OrderShortagesDataSet()
        Call New OrderShortagesDataAdapter().Fill(ds, JanStart, JanEnd, 1, "")
        ' Order 1 supplied 3 of the 4 lamb asked and order 3 supplied none of 5, while order 2
        ' supplied 2 of 2 and is left out.
        Assert.Equal({1, 3}, Ids(ds.OrdersDetails, "OrderID"))
        Assert.Equal({3D, 0D}, ds.OrdersDetails.Rows.Cast(Of DataRow)().Select(Function(r) CDec(r("OrderItemQuantity"))))
        ' Passing 0 and "SO-3" narrows the reader to order 3, the number AddOrder gave it.
        Assert.Equal({3}, Ids(New OrderShortagesDataReader().Open(JanStart, JanEnd, 0, "SO-3"), "OrderID"))
        Assert.Equal({1, 3}, Ids(New OrderShortagesByCompanyDataReader().Open(JanStart, JanEnd), "OrderID"))
    End Sub

    <Fact>
    Public Sub OrdersZeroValueListsOrdersThatCostNothing()
        Seed()
        Dim ds As New OrdersZeroValueDataSet()
        Call New OrdersZeroValueDataAdapter().Fill(ds, JanStart, JanEnd)
        ' Only order 3 costs 0, but the reader returns all three January orders.
        Assert.Equal({3}, Ids(ds.Orders, "OrderID"))
        Assert.Equal(0D, ds.Orders(0).OrderTotalCost)
        Assert.Equal({1, 2, 3}, Ids(New OrdersZeroValueDataReader().Open(JanStart, JanEnd), "OrderID"))
    End Sub

    <Fact>
    Public Sub OrderZeroProductsListsLinesWithNothingSupplied()
        Dim db = Seed()
        ' A beef line with nothing supplied is added to order 2, so lines with nothing supplied
        ' exist in orders 2 and 3; results are sorted because row order isn't asserted.
        AddLine(db, 2, {1, 0D, 0D, 10D, True, 1D})
        Dim ds As New OrderZeroProductsDataSet()
        Call New OrderZeroProductsDataAdapter().Fill(ds, JanStart, JanEnd)
        Assert.Equal({2, 3}, Ids(ds.OrdersDetails, "OrderID").OrderBy(Function(i) i))
        Assert.Equal({2, 3}, Ids(New OrderZeroProductsDataReader().Open(JanStart, JanEnd), "OrderID").OrderBy(Function(i) i))
        Dim na As New OrderZeroProductsNoNADataSet()
        Call New OrderZeroProductsNoNADataAdapter().Fill(na, JanStart, JanEnd)
        ' The NoNA variant drops order 2's added line and keeps order 3.
        Assert.Equal({3}, Ids(na.OrdersDetails, "OrderID"))
        ' FillSchema returns just the set's tables, and IDataAdapter.Fill fills a plain DataSet through the merge.
        Assert.Equal({ds.OrdersDetails}, New OrderZeroProductsDataAdapter().FillSchema(ds, SchemaType.Mapped))
        Assert.Equal({3}, PlainIds(New OrderZeroProductsNoNADataAdapter(), "OrdersDetails", JanStart, JanEnd))
    End Sub

    <Fact>
    Public Sub ProductionReportsSplitUnpickedLinesByRetailCompany()
        Dim db = Seed()
        ' Company 3's name and order 5 set up the retail split, and order 2's lines are marked
        ' picked.
        AddCompany(db, 3, "RETAIL CHRISTMAS ORDERS", Nothing, "N")
        AddOrder(db, 5, 3, "2026-01-20", {1, 1D, 1D, 10D, True, 1D})
        db.Exec("UPDATE [OrdersDetails] SET [ProductPick] = 1 WHERE [OrderID] = 2")
        Dim production As New ProductionReportDataSet()
        production.OrdersDetails.Load(New ProductionReportDataReader().Open(JanStart, JanEnd))
        ' The production and level reports keep the unpicked lines of orders 1 and 3, the retail
        ' report only order 5, and history returns all January lines, picked or not.
        Assert.Equal({1, 1, 3}, Ids(production.OrdersDetails, "OrderID"))
        Assert.Equal({1, 1, 3}, Ids(New ProductionLevelReportDataReader().Open(JanStart, JanEnd), "OrderID"))
        Assert.Equal({5}, Ids(New ProductionRetailReportDataReader().Open(JanStart, JanEnd), "OrderID"))
        Assert.Equal({1, 1, 2, 3, 5}, Ids(New ProductionHistoryReportDataReader().Open(JanStart, JanEnd), "OrderID"))
    End Sub

    <Fact>
    Public Sub CustomerSaleSummaryListsTheOrdersMadeInTheRange()
        Seed()
        Dim ds As New CustomerSaleSummaryDataSet()
        Call New CustomerSaleSummaryDataAdapter().Fill(ds, JanStart, JanEnd)
        Assert.Equal({1, 2, 3}, Ids(ds.Orders, "OrderID"))
        Assert.Equal(37D, ds.Orders(0).OrderTotalCost)
        Assert.Equal({1, 2, 3}, Ids(New CustomerSaleSummaryDataReader().Open(JanStart, JanEnd), "OrderID"))
        ' Through IDataAdapter, Fill gives the number of rows it loaded.
        Dim da As New CustomerSaleSummaryDataAdapter()
        ' Each GetFillParameters call is indexed by position, setting the start and end the
        ' untyped Fill uses.
        da.GetFillParameters()(0).Value = JanStart
        da.GetFillParameters()(1).Value = JanEnd
        Assert.Equal(3, CType(da, IDataAdapter).Fill(New DataSet()))
    End Sub

    <Fact>
    Public Sub ProductCompanySaleListsOneProductsSales()
        Seed()
        Dim ds As New ProductCompanySaleDataSet()
        ' Product 2 comes first, then the range; its lines come in order 1, 2, 3, so the company
        ' names run Acme, Bolt, Acme.
        Call New ProductCompanySaleDataAdapter().Fill(ds, 2, JanStart, JanEnd)
        Assert.Equal({"Acme", "Bolt", "Acme"}, ds.OrdersDetails.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("CompanyName"))))
        Assert.Equal({1, 2, 3}, Ids(New ProductCompanySaleDataReader().Open(2, JanStart, JanEnd), "OrderID"))
    End Sub

    <Fact>
    Public Sub DeliveriesDataListsTheRangesDeliveries()
        Dim db = Seed()
        ' Deliveries 1 and 2 fall in the range and carry orders 1 and 3; delivery 3, carrying
        ' order 4, falls after JanEnd.
        db.Exec("INSERT INTO [Vehicle] ([VehicleID], [CarPlate]) VALUES (1, 'ABC123');
            INSERT INTO [Delivery] ([DeliveryID], [VehicleID], [EmployeeID], [DeliveryDate]) VALUES (1, 1, 1, '2026-01-10 00:00:00'), (2, 1, 1, '2026-01-12 00:00:00'), (3, 1, 1, '2026-02-20 00:00:00');
            INSERT INTO [DeliveryDetails] ([DeliveryID], [OrderID]) VALUES (1, 1), (2, 3), (3, 4);")
        Dim ds As New DeliveriesDataDataSet()
        Call New DeliveriesDataDataAdapter().Fill(ds, JanStart, JanEnd)
        Assert.Equal({1, 2}, Ids(ds.Delivery, "DeliveryID"))
        Assert.Equal("ABC123", ds.Delivery(0).CarPlate)
        ' Each delivery brings the lines of its own orders once: order 1's two, then order 3's one.
        Assert.Equal({1, 1, 3}, Ids(ds.OrdersDetails, "OrderID"))
    End Sub
End Class
