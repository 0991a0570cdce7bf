Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection

''' <summary>
''' The grids as the program runs them: each grid and wrapper of SelveDor.Components made by
''' name as example/ makes it, shown in a Form over a fresh database, and the rows of its DataView
''' checked; then paging on scroll and filtering through a wrapper's properties.
''' </summary>
Public Class GridTests

    ''' <summary>
    ''' One row in each table a grid reads, all linked to each other (company Acme with contact Bob,
    ''' employee Ann Lee, product P1, order O1 with a line, delivered by vehicle ABC123), dated 2 March 2026.
    ''' </summary>
    Private Shared Function Seed() As TestDb
        Dim db = TestDb.Fresh()
        Dim prices = String.Concat(Enumerable.Range(1, 20).Select(Function(i) ", PriceLvl" & i))
        db.Exec("INSERT INTO EmployeePosition VALUES (1, 'Driver'); INSERT INTO SecurityLevel VALUES (1, 'Admin', 1);
            INSERT INTO SecurityLevelDetails VALUES (1, 'Main', 'All');
            INSERT INTO Employee (EmployeeID, EmployeeFirstName, EmployeeLastName, EmployeePositionID, SecurityLevelID, EmployeeMaster, EmployeeInactive) VALUES (1, 'Ann', 'Lee', 1, 1, 1, 0);
            INSERT INTO State VALUES (1, 'VIC'); INSERT INTO Suburb VALUES (1, 'Carlton', '3053', 'VIC');
            INSERT INTO CompanyType VALUES (1, 0, 'Shop'); INSERT INTO [Group] VALUES (1, 'North', 1);
            INSERT INTO Company (CompanyID, CompanyTruckRunNo, CompanyDeliveryPriority, CompanyTerminalNo, CompanyPricingLevel,
                CompanyInactive, CompanyAddress, CompanyWebsite, CompanyCode, CompanyName, SuburbID, StateID, CompanyTypeID, GroupID)
                VALUES (1, 1, 1, 1, 1, 0, '1 Road', '', 'ACME', 'Acme', 1, 1, 1, 1);
            INSERT INTO CompanyContact VALUES (1, 0, 1, 0, 0, 0, 0, 0, 0, 0, 'Bob', 'Ray', '555', '', '', '', '9:00', '2026-03-02 09:00:00', 1);
            INSERT INTO CallTransaction VALUES (1, '2026-03-02', 'Rang', 0, 0, 1, 1);
            INSERT INTO Config VALUES ('Key', 'Value'); INSERT INTO Cypher VALUES ('A');
            INSERT INTO LogType VALUES (1, 'Login', 1); INSERT INTO Log VALUES (1, '2026-03-02 08:00:00', 'ann in', 1, 1);
            INSERT INTO ProductArea VALUES (1, 'Cold', 1, 1); INSERT INTO ProductGroup VALUES (1, 'Meat', 1);
            INSERT INTO ProductLocation VALUES (1, 'Shelf', 1); INSERT INTO ProductPackaging VALUES (1, 'Box');
            INSERT INTO ProductType VALUES (1, 'Fresh'); INSERT INTO Specie VALUES (1, 'Cow', 1);
            INSERT INTO Product (ProductID, ProductInactive, ProductWeightBased, ProductPLUCode, ProductEANBarcode, ProductAccountingCode,
                ProductDescription, ProductPrice, ProductTypeID, ProductPackagingID, CyhperType, CompanyTypeID, ProductLocationID, ProductAreaID, SpecieCode, ProductGroupID" & prices & ")
                VALUES (1, 0, 0, 'P1', 1, 'AC1', 'Beef', 10, 1, 1, 'A', 1, 1, 1, 1, 1" & prices.Replace("PriceLvl", "1 + ") & ");
            INSERT INTO ProductException VALUES (1, 9, '2026-01-01', '2026-12-31', 0, 1, 1);
            INSERT INTO Orders (OrderID, OrderNote, OrderDelivery, OrderHalfPackaged, OrderPackaged, OrderPickup, OrderNo, OrderedDate, OrderInstructions, OrderCheckoutDate, OrderInactive, EmployeeID, CompanyID)
                VALUES (1, '', 1, 0, 0, 0, 'O1', '2026-03-02 10:00:00', '', '2026-03-02 10:00:00', 0, 1, 1);
            INSERT INTO OrdersDetails (OrderID, InPickingList, OrderItemWeightBased, OrderItemType, ItemUnitPrice, ItemQuantity, OrderItemQuantity, OrderItemWeight, ProductPick, PriceChangeReason, OrderItemNote, ProductID)
                VALUES (1, 0, 0, 'Each', 2.5, 4, 4, 0, 0, 'Sale', '', 1);
            INSERT INTO OrderTemplates VALUES (1, 'Weekly', 1, 1); INSERT INTO OrderTemplatesDetails VALUES (1, 2, 10, 'Each', '', 1);
            INSERT INTO Specials VALUES (1, 'Easter', '2026-03-01', '2026-04-30', 0, 1);
            INSERT INTO SpecialsCompany VALUES (1, 1); INSERT INTO SpecialsProducts VALUES (1, 5, 1);
            INSERT INTO Vehicle VALUES (1, 'ABC123', 'Van', '', 10, 0);
            INSERT INTO Delivery VALUES (1, 0, '2026-03-02 00:00:00', 1, 1); INSERT INTO DeliveryDetails VALUES (1, 1, '', 1);")
        Return db
    End Function

    ''' <summary>
    ''' Creates the named control of SelveDor.Components as example/ does: by class name, with each
    ''' Property=Value pair set through its TypeDescriptor, docked in a Form that is then shown.
    ''' </summary>
    Private Shared Function Open(name As String, ParamArray pairs() As String) As Form
        Dim type = GetType(SelveDor.Components.CompanyTypeDataGrid).Assembly.GetTypes().First(Function(t) t.Name = name)
        Dim control = CType(Activator.CreateInstance(type), Control)
        For Each pair In pairs
            Dim nameValue = pair.Split(New Char() {"="c}, 2)
            Dim prop = TypeDescriptor.GetProperties(control).Find(nameValue(0), True)
            prop.SetValue(control, Convert.ChangeType(nameValue(1), prop.PropertyType, CultureInfo.InvariantCulture))
        Next
        control.Dock = DockStyle.Fill
        Dim form As New Form With {.Text = name, .Size = New Size(800, 600)}
        ' A message box (ShowMessage) would wait for a click: it is closed, and noted for Shown.
        Dim timer As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler timer.Tick, Sub()
                                   For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList()
                                       form.Tag = "a message box popped up"
                                       box.Close()
                                   Next
                               End Sub
        AddHandler form.Disposed, Sub() timer.Dispose()
        form.Controls.Add(control)
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>One column of the rows in the DataView of the form's control, as text.</summary>
    Private Shared Function Shown(form As Form, column As String) As String()
        Assert.Null(form.Tag)
        Dim view As DataView = CallByName(form.Controls(0), "DataView", CallType.Get)
        Return view.Cast(Of DataRowView)().Select(Function(r) Convert.ToString(r(column), CultureInfo.InvariantCulture)).ToArray()
    End Function

    ''' <summary>
    ''' One case per grid: the grid and each of its wrappers, given the pairs, open over the seed
    ''' and show its one row, whose column has the expected value (expect = "Column=Value").
    ''' </summary>
    <Theory>
    <InlineData("CallTransaction", "dgCallTransactionUserDataGrid", "CallNote=Rang")>
    <InlineData("Company", "CompanyUserDataGrid dgCompanyUserDataGrid", "CompanyName=Acme")>
    <InlineData("CompanyContact", "CompanyContactUserDataGrid dgCompanyContactUserDataGrid", "CompanyContactFirstName=Bob")>
    <InlineData("CompanyType", "dgCompanyTypeUserDataGrid", "CompanyTypeDesc=Shop")>
    <InlineData("Config", "ConfigUserDataGrid", "fldConfigValue=Value")>
    <InlineData("Cypher", "dgCypherUserDataGrid", "CyhperType=A")>
    <InlineData("Delivery", "", "DeliveryID=1")>
    <InlineData("Employee", "EmployeeUserDataGrid dgEmployeeUserDataGrid", "EmployeeFirstName=Ann")>
    <InlineData("EmployeePosition", "dgEmployeePositionUserDataGrid", "EmployeePosition=Driver")>
    <InlineData("Group", "GroupUserDataGrid", "GroupName=North")>
    <InlineData("Log", "LogUserDataGrid", "fldLogDescription=ann in")>
    <InlineData("LogType", "LogTypeUserDataGrid", "fldLogTypeDescription=Login")>
    <InlineData("Orders", "", "OrderNo=O1")>
    <InlineData("OrderTemplates", "OrderTemplatesUserDataGrid", "OrderTemplateDescription=Weekly")>
    <InlineData("Product", "ProductUserDataGrid dgProductUserDataGrid dgProductUserKeepDataGrid", "ProductPLUCode=P1")>
    <InlineData("ProductArea", "ProductAreaUserDataGrid", "ProductAreaDescription=Cold")>
    <InlineData("ProductGroup", "ProductGroupUserDataGrid", "ProductGroupDescription=Meat")>
    <InlineData("ProductLocation", "ProductLocationUserDataGrid", "ProductLocationDescription=Shelf")>
    <InlineData("ProductPackaging", "dgProductPackagingUserDataGrid", "ProductPackaging=Box")>
    <InlineData("ProductType", "dgProductTypeUserDataGrid", "ProductType=Fresh")>
    <InlineData("SecurityLevel", "SecurityLevelUserDataGrid", "SecurityLevelDescription=Admin")>
    <InlineData("Specials", "SpecialsUserDataGrid", "SpecialDescription=Easter")>
    <InlineData("Specie", "SpecieUserDataGrid", "SpecieDescription=Cow")>
    <InlineData("State", "dgStateUserDataGrid", "StateName=VIC")>
    <InlineData("Suburb", "dgSuburbUserDataGrid", "SuburbName=Carlton")>
    <InlineData("Vehicle", "dgVehicleUserDataGrid", "CarPlate=ABC123")>
    <InlineData("CompanyContactView", "CompanyContactViewUserDataGrid dgCompanyContactViewUserDataGrid", "CompanyContactFirstName=Bob", "ParameterstrCompanyName=Ac")>
    <InlineData("CompanyView", "CompanyViewUserDataGrid dgCompanyViewUserDataGrid", "CompanyName=Acme", "ParameterstrCompanyName=Ac")>
    <InlineData("CompanyExceptions", "CompanyExceptionsUserDataGrid", "ExceptionPrice=9", "ParameterlngCompanyID=1")>
    <InlineData("DailyCall", "DailyCallUserDataGrid", "CompanyContactFirstName=Bob", "ParameterDailyCall=2")>
    <InlineData("DailyExtraCall", "DailyExtraCallUserDataGrid", "CompanyContactFirstName=Bob", "ParameterdtCallDateTimeStart=2026-03-02", "ParameterdtCallDateTimeEnd=2026-03-03")>
    <InlineData("DailyCallsOrderDetailsView", "DailyCallsOrderDetailsViewUserDataGrid dgDailyCallsOrderDetailsViewUserDataGrid", "ProductPLUCode=P1", "ParameterintOrderID=1")>
    <InlineData("DeliveryView", "DeliveryViewUserDataGrid", "OrderNo=O1")>
    <InlineData("EmployeeView", "EmployeeViewUserDataGrid dgEmployeeViewUserDataGrid", "EmployeeFirstName=Ann", "ParameterstrFirstName=An", "ParameterblnMaster=True")>
    <InlineData("LogView", "LogViewUserDataGrid", "fldLogDescription=ann in", "ParameterdteStartDate=2026-03-01", "ParameterdteEndDate=2026-03-31", "ParameterintType=1")>
    <InlineData("OrderView", "OrderViewUserDataGrid", "OrderNo=O1", "ParameterdteStartCheckoutDate=2026-03-01", "ParameterdteEndCheckoutDate=2026-03-31")>
    <InlineData("OrderTemplateView", "OrderTemplateViewUserDataGrid", "OrderTemplateDescription=Weekly", "ParameterlngCompanyID=1")>
    <InlineData("SearchOrderItems", "SearchOrderItemsUserDataGrid", "ProductPLUCode=P1", "ParameterdteStartCheckoutDate=2026-03-01", "ParameterdteEndCheckoutDate=2026-03-31")>
    <InlineData("ProductView", "ProductViewUserDataGrid", "ProductPLUCode=P1", "ParameterstrProductDescription=Be")>
    <InlineData("ProductSearchView", "ProductSearchViewUserDataGrid", "ProductPLUCode=P1", "ParameterstrProductPLUCode=P")>
    <InlineData("ProductSearchView2", "ProductSearchView2UserDataGrid", "ProductPLUCode=P1", "ParameterstrProductDescription=Be")>
    <InlineData("ProductCompanyTypeView", "ProductCompanyTypeViewUserDataGrid", "ProductPLUCode=P1", "ParameterstrCompanyType=Shop")>
    <InlineData("SuburbSearch", "", "SuburbName=Carlton", "ParametertxtSearchSuburb=Car")>
    <InlineData("CustomerSalesRptView", "dgCustomerSalesRptViewUserDataGrid", "OrderNo=O1", "ParameterdtStartOrderDate=2026-03-01", "ParameterdtEndOrderDate=2026-03-31")>
    <InlineData("DeliveryRptView", "DeliveryRptViewUserDataGrid dgDeliveryRptViewUserDataGrid", "OrderID=1", "ParameterstrDriverFirstName=Ann", "ParameterstrCarPlate=ABC123", "ParameterdtDeliveryDate=2026-03-02")>
    <InlineData("OrderListRptView", "dgOrderListRptViewUserDataGrid", "ProductID=1", "ParameterdtStartOrderDate=2026-03-01", "ParameterdtEndOrderDate=2026-03-31")>
    <InlineData("OrderRptView", "", "ProductID=1", "ParameterintCompanyID=1", "ParameterdtOrderedDate=2026-03-02")>
    <InlineData("PickingSlipView", "", "ProductID=1", "ParameterintCompanyID=1", "ParameterdtOrderedDate=2026-03-02", "ParameterintOrderID=1")>
    <InlineData("PriceChangeReasonRptView", "PriceChangeReasonRptViewUserDataGrid dgPriceChangeReasonRptViewUserDataGrid", "PriceChangeReason=Sale", "ParameterdtStartOrderDate=2026-03-01", "ParameterdtEndOrderDate=2026-03-31")>
    Public Sub EachGridAndItsWrappersShowTheSeededRow(grid As String, wrappers As String, expect As String, ParamArray pairs() As String)
        Seed()
        Dim columnValue = expect.Split("="c)
        For Each name In (grid & "DataGrid " & wrappers).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            Using form = Open(name, pairs)
                Assert.Equal(name & ": " & columnValue(1), name & ": " & String.Join(", ", Shown(form, columnValue(0))))
            End Using
        Next
    End Sub

    ''' <summary>
    ''' The bare grids of the theory above with their expected column and pairs.
    ''' </summary>
    Public Shared Function BareGrids() As IEnumerable(Of Object())
        Return GetType(GridTests).GetMethod(NameOf(EachGridAndItsWrappersShowTheSeededRow)).GetCustomAttributes(Of InlineDataAttribute)() _
            .Select(Function(a) a.GetData(Nothing).First()) _
            .Select(Function(row) row.Take(1).Concat(row.Skip(2)).ToArray())
    End Function

    ''' <summary>
    ''' A grid opened without filling, then given a new data set through its DataSet property and
    ''' filled, shows the seeded row loaded into that set.
    ''' </summary>
    <Theory>
    <MemberData(NameOf(BareGrids))>
    Public Sub AGridGivenANewDataSetShowsWhatFillLoadsIntoIt(grid As String, expect As String, ParamArray pairs() As String)
        Seed()
        Dim columnValue = expect.Split("="c)
        Using form = Open(grid & "DataGrid", pairs.Concat({"FillAtStartup=False"}).ToArray())
            Dim control = form.Controls(0)
            CallByName(control, "DataSet", CallType.Let, Activator.CreateInstance(CallByName(control, "DataSet", CallType.Get).GetType()))
            CallByName(control, "Fill", CallType.Method)
            Assert.Equal(grid & ": " & columnValue(1), grid & ": " & String.Join(", ", Shown(form, columnValue(0))))
        End Using
    End Sub

    ''' <summary>The delivery report wrapper's Postcode column shows the suburb's postcode.</summary>
    <Fact>
    Public Sub TheDeliveryReportWrapperShowsThePostcode()
        Seed()
        Using form = Open("dgDeliveryRptViewUserDataGrid", "ParameterstrDriverFirstName=Ann", "ParameterstrCarPlate=ABC123", "ParameterdtDeliveryDate=2026-03-02")
            Dim grid As DataGrid = CallByName(form.Controls(0), "DataGrid", CallType.Get)
            Dim columns = grid.TableStyles(0).GridColumnStyles
            Assert.Equal("3053", Convert.ToString(grid(0, columns.IndexOf(columns.Cast(Of DataGridColumnStyle)().First(Function(c) c.HeaderText = "Postcode")))))
        End Using
    End Sub

    ''' <summary>
    ''' Filtered through a wrapper: a work-with grid by FillMethod and its FillBy value, a view grid by
    ''' its Parameter value; of the contacts of Acme and Bolt only Bolt's show.
    ''' </summary>
    <Theory>
    <InlineData("CompanyContactUserDataGrid", "FillMethod=FillByCompanyID", "FillByCompanyIDcompanyID=2")>
    <InlineData("CompanyContactViewUserDataGrid", "ParameterstrCompanyName=Bo")>
    Public Sub AFilteredGridShowsOnlyTheMatchingRows(name As String, ParamArray pairs() As String)
        Dim db = Seed()
        db.Exec("INSERT INTO Company (CompanyID, CompanyTruckRunNo, CompanyDeliveryPriority, CompanyTerminalNo, CompanyPricingLevel, CompanyInactive, CompanyAddress, CompanyWebsite, CompanyCode, CompanyName, SuburbID, StateID) VALUES (2, 1, 1, 1, 1, 0, '', '', 'B', 'Bolt', 1, 1);
            INSERT INTO CompanyContact VALUES (2, 0, 1, 0, 0, 0, 0, 0, 0, 0, 'Cy', 'Day', '', '', '', '', '', NULL, 2), (3, 0, 1, 0, 0, 0, 0, 0, 0, 0, 'Di', 'Eve', '', '', '', '', '', NULL, 2)")
        Using form = Open(name, pairs)
            Assert.Equal({"Cy", "Di"}, Shown(form, "CompanyContactFirstName"))
        End Using
    End Sub

    ''' <summary>
    ''' A work-with grid over 70 rows shows the first page of 60; dragging its vertical scroll bar to
    ''' the bottom loads the rest.
    ''' </summary>
    <Fact>
    Public Sub AWorkWithGridLoadsTheNextPageWhenScrolledToTheBottom()
        Dim db = TestDb.Fresh()
        db.Exec("WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 70) INSERT INTO ProductGroup SELECT i, 'G' || i, 1 FROM n")
        Using form = Open("ProductGroupDataGrid")
            Assert.Equal(60, Shown(form, "ProductGroupID").Length)
            Dim bar = CType(GetType(DataGrid).GetProperty("VertScrollBar", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form.Controls(0)), ScrollBar)
            bar.Value = bar.Maximum - bar.LargeChange + 1
            Application.DoEvents()
            Assert.Equal(Enumerable.Range(1, 70).Select(Function(i) "G" & i), Shown(form, "ProductGroupDescription"))
        End Using
    End Sub

    ''' <summary>
    ''' A work-with grid scrolled to the bottom again after its last page loads nothing, and a row
    ''' added since then is loaded by the next scroll to the bottom.
    ''' </summary>
    <Fact>
    Public Sub AWorkWithGridLoadsARowAddedAfterItsLastPageWasReached()
        Dim db = TestDb.Fresh()
        db.Exec("WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 120) INSERT INTO ProductGroup SELECT i, 'G' || i, 1 FROM n")
        Using form = Open("ProductGroupDataGrid")
            Dim bar = CType(GetType(DataGrid).GetProperty("VertScrollBar", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form.Controls(0)), ScrollBar)
            Dim toBottom = Sub()
                               bar.Value = 0
                               bar.Value = bar.Maximum - bar.LargeChange + 1
                               Application.DoEvents()
                           End Sub
            toBottom()
            toBottom()
            db.Exec("INSERT INTO ProductGroup VALUES (121, 'G121', 1)")
            toBottom()
            Assert.Equal(121, Shown(form, "ProductGroupID").Length)
        End Using
    End Sub

    ''' <summary>
    ''' Ctrl+End on a work-with grid over 130 rows goes to the 60th, last loaded row, which loads the next page.
    ''' </summary>
    <Fact>
    Public Sub AWorkWithGridLoadsTheNextPageWhenPagedByKeyboard()
        Dim db = TestDb.Fresh()
        db.Exec("WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 130) INSERT INTO CompanyType SELECT i, 0, 'T' || i FROM n")
        Using form = Open("CompanyTypeDataGrid")
            GetType(DataGrid).GetMethod("ProcessDialogKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.Controls(0), {Keys.Control Or Keys.End})
            Application.DoEvents()
            Assert.Equal(120, Shown(form, "CompanyTypeID").Length)
        End Using
    End Sub

    ''' <summary>
    ''' A turn of the mouse wheel that brings the last loaded row into view loads the next page, and the
    ''' grid's first visible row and its scroll bar stay where the wheel took them.
    ''' </summary>
    <Fact>
    Public Sub AWorkWithGridKeepsItsViewWhenTheWheelLoadsTheNextPage()
        Dim db = TestDb.Fresh()
        db.Exec("WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 130) INSERT INTO CompanyType SELECT i, 0, 'T' || i FROM n")
        Using form = Open("CompanyTypeDataGrid")
            Dim grid = form.Controls(0)
            GetType(Control).GetMethod("OnMouseWheel", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120)})
            Application.DoEvents()
            Assert.Equal(120, Shown(form, "CompanyTypeID").Length)
            Dim first As Integer = GetType(DataGrid).GetProperty("FirstVisibleRow", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(grid)
            Dim bar = CType(GetType(DataGrid).GetProperty("VertScrollBar", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(grid), ScrollBar)
            Assert.NotEqual(0, first)
            Assert.Equal(first, bar.Value)
        End Using
    End Sub
End Class
