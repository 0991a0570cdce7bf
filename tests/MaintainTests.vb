' Drives the maintenance adapters end to end on a fresh database. Most facts hand one adapter to
' Maintain, which saves three new rows, reads them back by Fill, count and page, edits and deletes
' them through a second Update, and returns what a last Fill loads. The facts then read the
' returned set by row position, which relies on Fill giving the rows already there first and the
' new rows after them in the order they were added. Seed supplies the parent rows that new rows
' point at, while tables without parents start from TestDb.Fresh alone, so n is 0 for them. The
' last four facts each make Update meet one kind of failure and expect the adapter's own nested
' exception type.
Imports RALBETO

''' <summary>
''' Maintaining the business components whose typed DataSets came with the first commit:
''' each adapter inserts, reads back (Fill, by key, by each foreign key, a second page, the count and
''' the reader), changes and deletes rows through its own Update, on a fresh database built from the
''' schema; then the adapters' typed exceptions, one test per kind.
''' </summary>
Public Class MaintainTests

    ''' <summary>
    ''' Employee 1 (position 1), company 1 Acme (suburb, state, company type and group 1) with contact
    ''' 1, log type 1 and product 1 (type, packaging and cypher): what the rows under test name.
    ''' </summary>
    Private Shared Function Seed() As TestDb
        Dim db = TestDb.Fresh()
        ' Replace("PriceLvl", "1 + ") turns the column list ", PriceLvl1, …, PriceLvl20" into the
        ' values ", 1 + 1, …, 1 + 20", so price level N is stored as N + 1.
        Dim prices = String.Concat(Enumerable.Range(1, 20).Select(Function(i) ", PriceLvl" & i))
        ' Every seeded parent has key 1. Company 1 and contact 1 are already in their tables, so n
        ' is 1 in the Company and CompanyContact facts and the new rows sit at positions 1 to 3
        ' there.
        db.Exec("INSERT INTO EmployeePosition (EmployeePositionID, EmployeePosition) VALUES (1, 'Driver');
            INSERT INTO Employee (EmployeeID, EmployeeFirstName, EmployeeLastName, EmployeePositionID) VALUES (1, 'Ann', 'Lee', 1);
            INSERT INTO State (StateID, StateName) VALUES (1, 'VIC');
            INSERT INTO Suburb (SuburbID, SuburbName, SuburbPostcode) VALUES (1, 'Carlton', '3053');
            INSERT INTO CompanyType (CompanyTypeID, CompanyTypeDesc, CompanyTypeInactive) VALUES (1, 'Shop', 0);
            INSERT INTO [Group] (GroupID, GroupName, GroupActive) VALUES (1, 'North', 1);
            INSERT INTO Company (CompanyID, CompanyTruckRunNo, CompanyDeliveryPriority, CompanyTerminalNo, CompanyPricingLevel,
                CompanyInactive, CompanyAddress, CompanyWebsite, CompanyCode, CompanyName, SuburbID, StateID, CompanyTypeID, GroupID)
                VALUES (1, 1, 1, 1, 1, 0, '1 Road', '', 'ACME', 'Acme', 1, 1, 1, 1);
            INSERT INTO CompanyContact (CompanyContactID, CompanyContactSunday, CompanyContactMonday, CompanyContactTuesday,
                CompanyContactWednesday, CompanyContactThursday, CompanyContactFriday, CompanyContactSaturday, CompanyContactCompleted,
                CompanyContactInactive, CompanyContactFirstName, CompanyContactLastName, CompanyContactNo, CompanyFaxNo, CompanyEmail,
                CompanyContactCallTime, CompanyID) VALUES (1, 0, 1, 0, 0, 0, 0, 0, 0, 0, 'Bob', 'Ray', '555', '', '', '9:00', 1);
            INSERT INTO LogType (fldLogTypeID, fldLogTypeDescription, fldLogTypeActive) VALUES (1, 'Login', 1);
            INSERT INTO ProductType (ProductTypeID, ProductType) VALUES (1, 'Fresh');
            INSERT INTO ProductPackaging (ProductPackagingID, ProductPackaging) VALUES (1, 'Box');
            INSERT INTO Cypher (CyhperType) VALUES ('A');
            INSERT INTO Product (ProductID, ProductInactive, ProductWeightBased, ProductPLUCode, ProductEANBarcode, ProductAccountingCode,
                ProductDescription, ProductPrice, ProductTypeID, ProductPackagingID, CyhperType" & prices & ")
                VALUES (1, 0, 0, 'P1', 1, 'AC1', 'Beef', 10, 1, 1, 'A'" & prices.Replace("PriceLvl", "1 + ") & ")")
        Return db
    End Function

    ''' <summary>
    ''' Saves the three rows that add makes (i = 1 to 3) in the named table through the adapter's
    ''' Update and reads them back after the n rows already there: all with Fill and GetRecordCount,
    ''' the second alone as the page of one after the first n + 1 (FillPage). Then change edits the
    ''' filled set, its last row is deleted, the set is saved again, and what Fill reads afterwards
    ''' (n + 2 rows) is returned.
    ''' </summary>
    Private Shared Function Maintain(Of T As {DataSet, New})(adapter As Object, table As String, add As Action(Of T, Integer), change As Action(Of T)) As T
        ' adapter is typed Object, so GetRecordCount, Update, Fill and FillPage are all
        ' late-bound, and each adapter passed in must offer them with these argument counts. n is
        ' the number of rows already in the table.
        Dim n As Integer = adapter.GetRecordCount()
        Dim ds As New T()
        For i = 1 To 3
            add(ds, i)
        Next
        ' All three added rows reach the database in this single Update.
        adapter.Update(ds)
        Dim all As New T()
        ' Fill without parameters loads the whole table: the n rows already there plus the three
        ' new ones.
        adapter.Fill(all)
        Assert.Equal(n + 3, all.Tables(table).Rows.Count)
        Assert.Equal(n + 3, adapter.GetRecordCount())
        Dim page As New T()
        ' The existing rows take offsets 0 to n - 1 and the new ones n to n + 2, so offset n + 1
        ' with one row is the second added row. For example, with n = 1 as in the Company fact,
        ' this is offset 2, the row Co 2.
        adapter.FillPage(page, n + 1, 1)
        ' This compares the first column of ds's second added row with that of the page row. ds is
        ' the set that was saved, so the match holds only if its added rows carry the values the
        ' database stored for them.
        Assert.Equal(ds.Tables(table).Rows(1)(0), page.Tables(table).Rows.Cast(Of DataRow)().Single()(0))
        ' change edits the freshly filled set, not ds, so the positions it uses count the n rows
        ' that were already there.
        change(all)
        ' Row n + 2 is the third added row. Delete only marks it, so the Update below sends the
        ' delete.
        all.Tables(table).Rows(n + 2).Delete()
        ' This one Update carries both the edits made by change and the delete.
        adapter.Update(all)
        Dim saved As New T()
        adapter.Fill(saved)
        Assert.Equal(n + 2, saved.Tables(table).Rows.Count)
        ' The returned set is filled anew, so facts check what the database holds rather than the
        ' set they edited.
        Return saved
    End Function

    ''' <summary>The rows a reader returns, each as its values joined by |.</summary>
    Private Shared Function Read(reader As IDataReader) As List(Of String)
        Dim rows As New List(Of String)
        ' Using disposes the reader once its rows are read, so callers can pass the result of Open
        ' straight in.
        Using reader
            While reader.Read()
                ' Dim with an upper bound of FieldCount - 1 gives one slot per column for
                ' GetValues.
                Dim values(reader.FieldCount - 1) As Object
                reader.GetValues(values)
                ' Each value is joined through its ToString, so Booleans read True or False and
                ' keys read as numbers, which is the form the facts compare.
                rows.Add(String.Join("|", values))
            End While
        End Using
        Return rows
    End Function

    <Fact>
    Public Sub CallTransactionIsMaintained()
        ' Seed gives employee 1 and contact 1 but no call transactions, so n is 0.
        Seed()
        Dim a As New CallTransactionDataAdapter()
        ' The first argument is the employee and the second the contact, as the missing-key fact
        ' shows by setting each to 9 in turn. change marks Call 1 completed.
        Dim saved = Maintain(Of CallTransactionDataSet)(a, "CallTransaction",
            Sub(ds, i) ds.CallTransaction.AddCallTransactionRow(1, 1, #2026-01-02 09:30#, "Call " & i, False, False),
            Sub(ds) ds.CallTransaction(0).CallCompleted = True)
        Assert.True(saved.CallTransaction(0).CallCompleted)
        ' Row 1 is Call 2, because Maintain deleted Call 3.
        Dim id = saved.CallTransaction(1).CallTransactionID
        Dim one As New CallTransactionDataSet()
        ' The Boolean result reports that the row was found and loaded.
        Assert.True(a.FillByCallTransactionID(one, id))
        Assert.Equal(1, one.CallTransaction.Count)
        Assert.Equal("Call 2", one.CallTransaction(0).CallNote)
        Assert.Equal(#2026-01-02 09:30#, one.CallTransaction(0).CallDate)
        Dim byEmployee As New CallTransactionDataSet(), byContact As New CallTransactionDataSet(), none As New CallTransactionDataSet()
        a.FillByEmployeeID(byEmployee, 1)
        a.FillByCompanyContactID(byContact, 1)
        ' No employee 2 exists, so this set stays empty.
        a.FillByEmployeeID(none, 2)
        ' Calls 1 and 2 remain, and both name employee 1 and contact 1.
        Assert.Equal(2, byEmployee.CallTransaction.Count)
        Assert.Equal(2, byContact.CallTransaction.Count)
        Assert.Empty(none.CallTransaction)
    End Sub

    <Fact>
    Public Sub CompanyIsMaintained()
        Seed()
        Dim a As New CompanyDataAdapter()
        ' Asking for the fill parameters without giving one a value leaves Fill loading every company.
        a.GetFillParameters()
        ' Acme makes n 1, so Co 1 to Co 3 sit at rows 1 to 3 and Co 3 is the row Maintain deletes.
        Dim saved = Maintain(Of CompanyDataSet)(a, "Company",
            Sub(ds, i)
                Dim c = ds.Company.NewCompanyRow()
                c.CompanyName = "Co " & i
                c.SuburbID = 1
                c.StateID = 1
                ' The colon puts both assignments under the single-line If, so only Co 2 gets
                ' group 1 and company type 1, which the counts at the end rely on.
                If i = 2 Then c.GroupID = 1 : c.CompanyTypeID = 1
                ds.Company.AddCompanyRow(c)
            End Sub,
            Sub(ds) ds.Company(1).CompanyCode = "CO1")
        Assert.Equal("CO1", saved.Company(1).CompanyCode)
        Dim one As New CompanyDataSet()
        ' Row 2 is Co 2, which loads alone together with the names its suburb, state, group and
        ' type keys lead to.
        Assert.True(a.FillByCompanyID(one, saved.Company(2).CompanyID))
        Assert.Equal(1, one.Company.Count)
        Assert.Equal({"Co 2", "Carlton", "VIC", "North", "Shop"}, {one.Company(0).CompanyName, one.Company(0).SuburbName, one.Company(0).StateName, one.Company(0).GroupName, one.Company(0).CompanyTypeDesc})
        Dim byState As New CompanyDataSet(), byGroup As New CompanyDataSet(), byType As New CompanyDataSet(), bySuburb As New CompanyDataSet()
        a.FillByStateID(byState, 1)
        a.FillByGroupID(byGroup, 1)
        a.FillByCompanyTypeID(byType, 1)
        a.FillBySuburbID(bySuburb, 2)
        ' State 1 has Acme, Co 1 and Co 2. Group 1 and type 1 have Acme and Co 2. There is no
        ' suburb 2.
        Assert.Equal({3, 2, 2, 0}, {byState.Company.Count, byGroup.Company.Count, byType.Company.Count, bySuburb.Company.Count})
    End Sub

    <Fact>
    Public Sub AnEmptyDateStaysNullWhenItsRowIsSavedTwice()
        Dim db = Seed()
        Dim a As New CompanyDataAdapter()
        Dim ds As New CompanyDataSet()
        ' Acme was seeded without CompanyEditDate, so that column starts as NULL.
        a.FillByCompanyID(ds, 1)
        ds.Company(0).CompanyName = "Acme Ltd"
        a.Update(ds)
        ds.Company(0).CompanyName = "Acme Pty"
        ' The second Update sends the row in the state the first one left it, and the column must
        ' still be NULL afterwards rather than hold a stored value.
        a.Update(ds)
        ' Exec returns the single value of a one-column SELECT, so a NULL reads back as
        ' DBNull.Value.
        Assert.Equal({"Acme Pty", DBNull.Value}, {db.Exec("SELECT CompanyName FROM Company WHERE CompanyID = 1"), db.Exec("SELECT CompanyEditDate FROM Company WHERE CompanyID = 1")})
    End Sub

    <Fact>
    Public Sub CompanyContactIsMaintained()
        Seed()
        Dim a As New CompanyContactDataAdapter()
        ' Bob makes n 1, so First1 to First3 sit at rows 1 to 3 and First3 is the one deleted.
        ' change sets Friday on First1.
        Dim saved = Maintain(Of CompanyContactDataSet)(a, "CompanyContact",
            Sub(ds, i) ds.CompanyContact.AddCompanyContactRow(1, "First" & i, "Last", "555", "", "", "a@b.c", False, False, True, False, False, False, False, False, "10:00", #2026-01-05 10:00#, False),
            Sub(ds) ds.CompanyContact(1).CompanyContactFriday = True)
        Assert.True(saved.CompanyContact(1).CompanyContactFriday)
        Dim one As New CompanyContactDataSet()
        ' Row 2 is First2.
        Assert.True(a.FillByCompanyContactID(one, saved.CompanyContact(2).CompanyContactID))
        Assert.Equal(1, one.CompanyContact.Count)
        Assert.Equal({"First2", "Last", "10:00"}, {one.CompanyContact(0).CompanyContactFirstName, one.CompanyContact(0).CompanyContactLastName, one.CompanyContact(0).CompanyContactCallTime})
        ' The date-time argument given to AddCompanyContactRow comes back unchanged.
        Assert.Equal(#2026-01-05 10:00#, one.CompanyContact(0).CompanyContactAnotherCallDateTime)
        Dim byCompany As New CompanyContactDataSet(), none As New CompanyContactDataSet()
        a.FillByCompanyID(byCompany, 1)
        a.FillByCompanyID(none, 2)
        ' Bob, First1 and First2 remain for company 1.
        Assert.Equal(3, byCompany.CompanyContact.Count)
        Assert.Empty(none.CompanyContact)
    End Sub

    <Fact>
    Public Sub ConfigIsMaintained()
        ' Config has no parent rows, so an empty database is enough and n is 0.
        TestDb.Fresh()
        Dim a As New ConfigDataAdapter()
        Dim saved = Maintain(Of ConfigDataSet)(a, "Config",
            Sub(ds, i) ds.Config.AddConfigRow("Key" & i, "Value" & i),
            Sub(ds) ds.Config(0).fldConfigValue = "Changed")
        Assert.Equal("Changed", saved.Config(0).fldConfigValue)
        Dim one As New ConfigDataSet()
        Assert.True(a.FillByfldConfigKey(one, "Key2"))
        Assert.Equal("Value2", one.Config(0).fldConfigValue)
        ' Through IDataAdapter an untyped DataSet gets the rows merged in.
        Dim plain As New DataSet()
        ' The cast selects the IDataAdapter Fill. The table it makes is named Config, since the
        ' lookup below finds it by that name.
        CType(a, IDataAdapter).Fill(plain)
        Assert.Equal({"Changed", "Value2"}, plain.Tables("Config").Rows.Cast(Of DataRow)().Select(Function(row) row("fldConfigValue")))
        Dim r As New ConfigDataReader()
        ' Each reader row is key|value, and Key1 carries the value written by change.
        Assert.Equal({"Key1|Changed", "Key2|Value2"}, Read(r.Open()))
        Assert.Equal("Key2|Value2", Read(r.OpenByfldConfigKey("Key2")).Single())
    End Sub

    <Fact>
    Public Sub CreditReasonIsMaintained()
        TestDb.Fresh()
        Dim a As New CreditReasonDataAdapter()
        Dim saved = Maintain(Of CreditReasonDataSet)(a, "CreditReason",
            Sub(ds, i) ds.CreditReason.AddCreditReasonRow("Reason " & i, True),
            Sub(ds) ds.CreditReason(0).CreditReasonActive = False)
        ' change made Reason 1 inactive.
        Assert.False(saved.CreditReason(0).CreditReasonActive)
        Dim id = saved.CreditReason(1).CreditReasonID
        Dim one As New CreditReasonDataSet()
        Assert.True(a.FillByCreditReasonID(one, id))
        Assert.Equal("Reason 2", one.CreditReason(0).CreditReasonDescription)
        Dim r As New CreditReasonDataReader()
        Assert.Equal(2, Read(r.Open()).Count)
        ' The three columns are the key, the description and the active flag, which reads True
        ' because Reason 2 was never changed.
        Assert.Equal(id & "|Reason 2|True", Read(r.OpenByCreditReasonID(id)).Single())
    End Sub

    <Fact>
    Public Sub EmployeePositionIsMaintained()
        TestDb.Fresh()
        Dim a As New EmployeePositionDataAdapter()
        Dim saved = Maintain(Of EmployeePositionDataSet)(a, "EmployeePosition",
            Sub(ds, i) ds.EmployeePosition.AddEmployeePositionRow("Position " & i),
            Sub(ds) ds.EmployeePosition(0).EmployeePosition = "Packer")
        ' change renamed row 0 to Packer, and row 1 keeps its added name.
        Dim id = saved.EmployeePosition(1).EmployeePositionID
        Dim one As New EmployeePositionDataSet()
        Assert.True(a.FillByEmployeePositionID(one, id))
        Assert.Equal("Position 2", one.EmployeePosition(0).EmployeePosition)
        Dim r As New EmployeePositionDataReader()
        ' The reader returns both remaining positions as id|name, the first under its new name.
        Assert.Equal({saved.EmployeePosition(0).EmployeePositionID & "|Packer", id & "|Position 2"}, Read(r.Open()))
        Assert.Equal(id & "|Position 2", Read(r.OpenByEmployeePositionID(id)).Single())
    End Sub

    <Fact>
    Public Sub GroupIsMaintained()
        TestDb.Fresh()
        Dim a As New GroupDataAdapter()
        Dim saved = Maintain(Of GroupDataSet)(a, "Group",
            Sub(ds, i) ds.Group.AddGroupRow("Group " & i, True),
            Sub(ds) ds.Group(0).GroupName = "North")
        Dim id = saved.Group(1).GroupID
        Dim one As New GroupDataSet()
        Assert.True(a.FillByGroupID(one, id))
        Assert.Equal("Group 2", one.Group(0).GroupName)
        Dim r As New GroupDataReader()
        ' Rows read id|name|active, and Group 1 now reads North.
        Assert.Equal({saved.Group(0).GroupID & "|North|True", id & "|Group 2|True"}, Read(r.Open()))
        Assert.Equal(id & "|Group 2|True", Read(r.OpenByGroupID(id)).Single())
    End Sub

    <Fact>
    Public Sub LogIsMaintained()
        Dim db = Seed()
        ' A second log type lets Entry 2 stand apart, so FillByfldLogTypeID(2) has exactly one row
        ' to find.
        db.Exec("INSERT INTO LogType (fldLogTypeID, fldLogTypeDescription, fldLogTypeActive) VALUES (2, 'Logout', 1)")
        Dim a As New LogDataAdapter()
        ' Entries 1 to 3 are one, two and three hours after the base time, with log types 1, 2 and
        ' 1 and employee 1. Entry 3 is the one Maintain deletes.
        Dim saved = Maintain(Of LogDataSet)(a, "Log",
            Sub(ds, i) ds.Log.AddLogRow(#2026-01-02 08:00#.AddHours(i), If(i = 2, 2, 1), "Entry " & i, 1),
            Sub(ds) ds.Log(0).fldLogDescription = "Changed")
        Assert.Equal("Changed", saved.Log(0).fldLogDescription)
        Dim one As New LogDataSet()
        Assert.True(a.FillByfldLogID(one, saved.Log(1).fldLogID))
        ' The row brings the type description and employee names in from the joined tables.
        Assert.Equal({"Entry 2", "Logout", "Ann", "Lee"}, {one.Log(0).fldLogDescription, one.Log(0).fldLogTypeDescription, one.Log(0).EmployeeFirstName, one.Log(0).EmployeeLastName})
        ' Entry 2 was added two hours after the base time.
        Assert.Equal(#2026-01-02 10:00#, one.Log(0).fldLogDateTime)
        Dim byType As New LogDataSet(), byEmployee As New LogDataSet(), none As New LogDataSet()
        a.FillByfldLogTypeID(byType, 2)
        a.FillByEmployeeID(byEmployee, 1)
        a.FillByEmployeeID(none, 2)
        ' Type 2 holds Entry 2 alone, employee 1 holds the two rows that remain, and employee 2
        ' has none.
        Assert.Equal({1, 2, 0}, {byType.Log.Count, byEmployee.Log.Count, none.Log.Count})
    End Sub

    <Fact>
    Public Sub LogTypeIsMaintained()
        TestDb.Fresh()
        Dim a As New LogTypeDataAdapter()
        Dim saved = Maintain(Of LogTypeDataSet)(a, "LogType",
            Sub(ds, i) ds.LogType.AddLogTypeRow("Type " & i, True),
            Sub(ds) ds.LogType(0).fldLogTypeActive = False)
        Dim id = saved.LogType(1).fldLogTypeID
        Dim one As New LogTypeDataSet()
        Assert.True(a.FillByfldLogTypeID(one, id))
        Assert.Equal("Type 2", one.LogType(0).fldLogTypeDescription)
        Dim r As New LogTypeDataReader()
        ' change turned Type 1 inactive, while Type 2 keeps True.
        Assert.Equal({saved.LogType(0).fldLogTypeID & "|Type 1|False", id & "|Type 2|True"}, Read(r.Open()))
        Assert.Equal(id & "|Type 2|True", Read(r.OpenByfldLogTypeID(id)).Single())
    End Sub

    <Fact>
    Public Sub ProductGroupIsMaintained()
        TestDb.Fresh()
        Dim a As New ProductGroupDataAdapter()
        Dim saved = Maintain(Of ProductGroupDataSet)(a, "ProductGroup",
            Sub(ds, i) ds.ProductGroup.AddProductGroupRow("Group " & i, True),
            Sub(ds) ds.ProductGroup(0).ProductGroupDescription = "Meat")
        Dim id = saved.ProductGroup(1).ProductGroupID
        Dim one As New ProductGroupDataSet()
        Assert.True(a.FillByProductGroupID(one, id))
        Assert.Equal("Group 2", one.ProductGroup(0).ProductGroupDescription)
        Dim r As New ProductGroupDataReader()
        ' Group 1 was renamed Meat by change.
        Assert.Equal({saved.ProductGroup(0).ProductGroupID & "|Meat|True", id & "|Group 2|True"}, Read(r.Open()))
        Assert.Equal(id & "|Group 2|True", Read(r.OpenByProductGroupID(id)).Single())
    End Sub

    <Fact>
    Public Sub ProductLocationIsMaintained()
        TestDb.Fresh()
        Dim a As New ProductLocationDataAdapter()
        Dim saved = Maintain(Of ProductLocationDataSet)(a, "ProductLocation",
            Sub(ds, i) ds.ProductLocation.AddProductLocationRow("Shelf " & i, True),
            Sub(ds) ds.ProductLocation(0).ProductLocationDescription = "Cold room")
        Dim id = saved.ProductLocation(1).ProductLocationID
        Dim one As New ProductLocationDataSet()
        Assert.True(a.FillByProductLocationID(one, id))
        Assert.Equal("Shelf 2", one.ProductLocation(0).ProductLocationDescription)
        Dim r As New ProductLocationDataReader()
        ' Shelf 1 was renamed Cold room by change.
        Assert.Equal({saved.ProductLocation(0).ProductLocationID & "|Cold room|True", id & "|Shelf 2|True"}, Read(r.Open()))
        Assert.Equal(id & "|Shelf 2|True", Read(r.OpenByProductLocationID(id)).Single())
        ' Loading a second row by key keeps the first row's unsaved edit for the next Update.
        one.ProductLocation(0).ProductLocationDescription = "Dry store"
        ' This loads the row keyed by row 0's id into the set that still holds the edited Shelf 2
        ' row, and the 1 returned is the number of rows it loaded.
        Assert.Equal(1, a.Fill(one, saved.ProductLocation(0).ProductLocationID))
        a.Update(one)
        ' The edit made before that Fill reached the database through the Update.
        Assert.Equal(id & "|Dry store|True", Read(r.OpenByProductLocationID(id)).Single())
    End Sub

    <Fact>
    Public Sub ProductTypeIsMaintained()
        TestDb.Fresh()
        Dim a As New ProductTypeDataAdapter()
        ' Seed is not used, so no product names these types. change renames Type 1 to Fresh.
        Dim saved = Maintain(Of ProductTypeDataSet)(a, "ProductType",
            Sub(ds, i) ds.ProductType.AddProductTypeRow("Type " & i),
            Sub(ds) ds.ProductType(0).ProductType = "Fresh")
        Dim id = saved.ProductType(1).ProductTypeID
        Dim one As New ProductTypeDataSet()
        Assert.True(a.FillByProductTypeID(one, id))
        Assert.Equal("Type 2", one.ProductType(0).ProductType)
        Dim r As New ProductTypeDataReader()
        Assert.Equal({saved.ProductType(0).ProductTypeID & "|Fresh", id & "|Type 2"}, Read(r.Open()))
        Assert.Equal(id & "|Type 2", Read(r.OpenByProductTypeID(id)).Single())
    End Sub

    <Fact>
    Public Sub SpecialsAreMaintainedWithTheirCompaniesAndProducts()
        ' Bolt, company 2, is added so that a line for a second company can be saved later in this
        ' fact.
        Seed().Exec("INSERT INTO Company (CompanyID, CompanyTruckRunNo, CompanyDeliveryPriority, CompanyTerminalNo, CompanyPricingLevel,
            CompanyInactive, CompanyAddress, CompanyWebsite, CompanyCode, CompanyName, SuburbID, StateID) VALUES (2, 2, 1, 1, 1, 0, '', '', 'BOLT', 'Bolt', 1, 1)")
        Dim a As New SpecialsDataAdapter()
        Dim saved = Maintain(Of SpecialsDataSet)(a, "Specials",
            Sub(ds, i)
                ' AddSpecialsRow returns the new row, and its SpecialID keys both child lines
                ' before anything is saved. The later assertions find those lines under their
                ' special, so the saved lines have to end up under the special's stored key.
                Dim s = ds.Specials.AddSpecialsRow("Special " & i, #2026-01-01#, #2026-01-31#, False, True)
                ds.SpecialsCompany.AddSpecialsCompanyRow(s.SpecialID, 1)
                ' Specials 1 to 3 get prices 9, 10 and 11 on product 1.
                ds.SpecialsProducts.AddSpecialsProductsRow(s.SpecialID, 1, 8D + i)
            End Sub,
            Sub(ds)
                ds.Specials(0).SpecialActive = False
                ' Special 1's line is repriced from 9 to 7.5.
                ds.SpecialsProducts(0).SpecialPrice = 7.5D
            End Sub)
        Assert.False(saved.Specials(0).SpecialActive)
        ' Special 2's line keeps its price of 10, and special 3 is the one Maintain deleted.
        Assert.Equal({7.5D, 10D}, {saved.SpecialsProducts(0).SpecialPrice, saved.SpecialsProducts(1).SpecialPrice})
        ' CompanyName and ProductDescription come from the joined Company and Product rows.
        Assert.Equal({"Acme", "Acme"}, {saved.SpecialsCompany(0).CompanyName, saved.SpecialsCompany(1).CompanyName})
        Assert.Equal("Beef", saved.SpecialsProducts(1).ProductDescription)
        Dim one As New SpecialsDataSet()
        Assert.True(a.FillBySpecialID(one, saved.Specials(1).SpecialID))
        ' Special 2 loads alone with one company line and one product line. The counts are turned
        ' into text so a single string array can hold all three values.
        Assert.Equal({"Special 2", "1", "1"}, {one.Specials(0).SpecialDescription, one.SpecialsCompany.Count.ToString(), one.SpecialsProducts.Count.ToString()})
        Assert.Equal(#2026-01-31#, one.Specials(0).SpecialEndDate)
        ' A line changed or added, then one deleted, under an unchanged special is saved with it.
        one.SpecialsProducts(0).SpecialPrice = 6D
        one.SpecialsCompany.AddSpecialsCompanyRow(one.Specials(0).SpecialID, 2)
        ' This Update saves the repriced line and the new Bolt line while the special itself is
        ' unchanged.
        a.Update(one)
        ' Row 0 is the original Acme line, so deleting it leaves only Bolt.
        one.SpecialsCompany(0).Delete()
        a.Update(one)
        Dim again As New SpecialsDataSet()
        a.FillBySpecialID(again, one.Specials(0).SpecialID)
        Assert.Equal(6D, again.SpecialsProducts(0).SpecialPrice)
        Assert.Equal({"1", "Bolt"}, {again.SpecialsCompany.Count.ToString(), again.SpecialsCompany(0).CompanyName})
    End Sub

    <Fact>
    Public Sub AMissingForeignKeyEndsInTheAdaptersException()
        Seed()
        Dim calls As New CallTransactionDataSet(), companies As New CompanyDataSet(), contacts As New CompanyContactDataSet(), logs As New LogDataSet()
        ' Employee 9 does not exist, but contact 1 does.
        calls.CallTransaction.AddCallTransactionRow(9, 1, #2026-01-02#, "", False, False)
        ' Call lets the statement begin with New, so each Update runs on an adapter made just for
        ' it.
        Assert.Throws(Of CallTransactionDataAdapter.EmployeeForeignKeyNotFoundException)(Sub() Call New CallTransactionDataAdapter().Update(calls))
        calls.CallTransaction(0).EmployeeID = 1
        calls.CallTransaction(0).CompanyContactID = 9
        ' The same unsaved row, now with employee 1 but contact 9, fails on the contact instead.
        Assert.Throws(Of CallTransactionDataAdapter.CompanyContactForeignKeyNotFoundException)(Sub() Call New CallTransactionDataAdapter().Update(calls))
        Dim c = companies.Company.NewCompanyRow()
        c.CompanyName = "Co"
        c.SuburbID = 1
        c.StateID = 1
        ' Suburb 1 and state 1 exist, and only group 9 is missing.
        c.GroupID = 9
        companies.Company.AddCompanyRow(c)
        Assert.Throws(Of CompanyDataAdapter.GroupForeignKeyNotFoundException)(Sub() Call New CompanyDataAdapter().Update(companies))
        contacts.CompanyContact.AddCompanyContactRow(9, "A", "B", "", "", "", "", False, False, False, False, False, False, False, False, "", #2026-01-02#, False)
        ' Company 9 is missing.
        Assert.Throws(Of CompanyContactDataAdapter.CompanyForeignKeyNotFoundException)(Sub() Call New CompanyContactDataAdapter().Update(contacts))
        logs.Log.AddLogRow(#2026-01-02#, 9, "Entry", 1)
        ' Log type 9 is missing, while employee 1 exists.
        Assert.Throws(Of LogDataAdapter.LogTypeForeignKeyNotFoundException)(Sub() Call New LogDataAdapter().Update(logs))
        Dim specials As New SpecialsDataSet(), a As New SpecialsDataAdapter()
        Dim s = specials.Specials.AddSpecialsRow("Special", #2026-01-01#, #2026-01-31#, False, True)
        specials.SpecialsCompany.AddSpecialsCompanyRow(s.SpecialID, 9)
        ' The special itself is valid, but its company line names company 9.
        Assert.Throws(Of SpecialsDataAdapter.CompanyForeignKeyNotFoundException)(Sub() a.Update(specials))
        specials.SpecialsCompany(0).CompanyID = 1
        specials.SpecialsProducts.AddSpecialsProductsRow(s.SpecialID, 9, 1D)
        ' With the company line made valid and a product line for product 9 added, the same
        ' unsaved set now fails on the product. The count check after this expects no Specials
        ' row, so the valid special is also kept out of the database when one of its lines fails.
        Assert.Throws(Of SpecialsDataAdapter.ProductForeignKeyNotFoundException)(Sub() a.Update(specials))
        ' Each failed Update rolled back what it had written.
        Assert.Equal({0, 1, 1, 0, 0}, {New CallTransactionDataAdapter().GetRecordCount(), New CompanyDataAdapter().GetRecordCount(),
            New CompanyContactDataAdapter().GetRecordCount(), New LogDataAdapter().GetRecordCount(), a.GetRecordCount()})
    End Sub

    <Fact>
    Public Sub DeletingARowThatRowsStillNameFails()
        Dim db = Seed()
        ' Each parent deleted below gets a row that still names it: contact 1 names company 1, the
        ' call names contact 1, order N1 names credit reason 1, employee 1 names position 1, Acme
        ' names group 1, and the log names log type 1. The UPDATE makes product 1 name product
        ' group 1 and location 1, and product 1 already names product type 1.
        db.Exec("INSERT INTO CallTransaction (CallDate, CallNote, CallOrder, CallCompleted, EmployeeID, CompanyContactID) VALUES ('2026-01-02', '', 0, 0, 1, 1);
            INSERT INTO Log (fldLogDateTime, fldLogDescription, fldLogTypeID, EmployeeID) VALUES ('2026-01-02', '', 1, 1);
            INSERT INTO CreditReason (CreditReasonID, CreditReasonDescription, CreditReasonActive) VALUES (1, 'Damaged', 1);
            INSERT INTO Orders (OrderNote, OrderDelivery, OrderHalfPackaged, OrderPackaged, OrderPickup, OrderNo, OrderedDate, OrderInstructions,
                OrderCheckoutDate, OrderInactive, EmployeeID, CreditReasonID) VALUES ('', 1, 0, 0, 0, 'N1', '2026-01-02', '', '2026-01-02', 0, 1, 1);
            INSERT INTO ProductGroup (ProductGroupID, ProductGroupDescription, ProductGroupActive) VALUES (1, 'Meat', 1);
            INSERT INTO ProductLocation (ProductLocationID, ProductLocationDescription, ProductLocationActive) VALUES (1, 'Shelf', 1);
            UPDATE Product SET ProductGroupID = 1, ProductLocationID = 1")
        ' Fills the set, deletes its first row and hands back the Update that saves it.
        Dim deleteFirst = Function(adapter As Object, ds As DataSet) As Action
                              adapter.Fill(ds)
                              ' Delete only marks row 0. The Update is returned unrun so that
                              ' Assert.Throws runs it.
                              ds.Tables(0).Rows(0).Delete()
                              Return Sub() adapter.Update(ds)
                          End Function
        ' Each exception is named after the table whose rows still point at the deleted row,
        ' CompanyContact in the case of a company.
        Assert.Throws(Of CompanyDataAdapter.CompanyContactInvalidDeleteException)(deleteFirst(New CompanyDataAdapter(), New CompanyDataSet()))
        Assert.Throws(Of CompanyContactDataAdapter.CallTransactionInvalidDeleteException)(deleteFirst(New CompanyContactDataAdapter(), New CompanyContactDataSet()))
        Assert.Throws(Of CreditReasonDataAdapter.OrdersInvalidDeleteException)(deleteFirst(New CreditReasonDataAdapter(), New CreditReasonDataSet()))
        Assert.Throws(Of EmployeePositionDataAdapter.EmployeeInvalidDeleteException)(deleteFirst(New EmployeePositionDataAdapter(), New EmployeePositionDataSet()))
        Assert.Throws(Of GroupDataAdapter.CompanyInvalidDeleteException)(deleteFirst(New GroupDataAdapter(), New GroupDataSet()))
        Assert.Throws(Of LogTypeDataAdapter.LogInvalidDeleteException)(deleteFirst(New LogTypeDataAdapter(), New LogTypeDataSet()))
        Assert.Throws(Of ProductGroupDataAdapter.ProductInvalidDeleteException)(deleteFirst(New ProductGroupDataAdapter(), New ProductGroupDataSet()))
        Assert.Throws(Of ProductLocationDataAdapter.ProductInvalidDeleteException)(deleteFirst(New ProductLocationDataAdapter(), New ProductLocationDataSet()))
        Assert.Throws(Of ProductTypeDataAdapter.ProductInvalidDeleteException)(deleteFirst(New ProductTypeDataAdapter(), New ProductTypeDataSet()))
        ' Acme is still there after the refused delete. COUNT(*) comes back as a Long.
        Assert.Equal(1L, db.Exec("SELECT COUNT(*) FROM Company"))
    End Sub

    <Fact>
    Public Sub ARowChangedBehindTheAdaptersBackIsNotOverwritten()
        Dim db = Seed()
        ' Each table changed below gets one row. The special is the first Specials row, so its
        ' product line names special 1.
        db.Exec("INSERT INTO CallTransaction (CallDate, CallNote, CallOrder, CallCompleted, EmployeeID, CompanyContactID) VALUES ('2026-01-02', '', 0, 0, 1, 1);
            INSERT INTO Log (fldLogDateTime, fldLogDescription, fldLogTypeID, EmployeeID) VALUES ('2026-01-02', '', 1, 1);
            INSERT INTO Config (fldConfigKey, fldConfigValue) VALUES ('K', 'V');
            INSERT INTO CreditReason (CreditReasonDescription, CreditReasonActive) VALUES ('Damaged', 1);
            INSERT INTO ProductGroup (ProductGroupDescription, ProductGroupActive) VALUES ('Meat', 1);
            INSERT INTO ProductLocation (ProductLocationDescription, ProductLocationActive) VALUES ('Shelf', 1);
            INSERT INTO Specials (SpecialDescription, SpecialStartDate, SpecialEndDate, SpecialAllLevels, SpecialActive) VALUES ('S', '2026-01-01', '2026-01-31', 0, 1);
            INSERT INTO SpecialsProducts (SpecialID, SpecialPrice, ProductID) VALUES (1, 5, 1)")
        ' Fills the set, changes the row behind the adapter's back with sql, marks the set's first row
        ' changed and hands back the Update that saves it.
        Dim changedBehind = Function(adapter As Object, ds As DataSet, sql As String) As Action
                                adapter.Fill(ds)
                                db.Exec(sql)
                                ' SetModified marks row 0 changed without altering its values, so
                                ' Update tries to write back exactly what Fill read, which no
                                ' longer matches the database after the sql has run.
                                ds.Tables(0).Rows(0).SetModified()
                                Return Sub() adapter.Update(ds)
                            End Function
        ' Each sql statement updates every row of its table, so row 0 is sure to be one of the
        ' changed rows.
        Assert.Throws(Of CallTransactionDataAdapter.CallTransactionDataChangedException)(changedBehind(New CallTransactionDataAdapter(), New CallTransactionDataSet(), "UPDATE CallTransaction SET CallNote = 'x'"))
        Assert.Throws(Of CompanyDataAdapter.CompanyDataChangedException)(changedBehind(New CompanyDataAdapter(), New CompanyDataSet(), "UPDATE Company SET CompanyName = 'x'"))
        Assert.Throws(Of CompanyContactDataAdapter.CompanyContactDataChangedException)(changedBehind(New CompanyContactDataAdapter(), New CompanyContactDataSet(), "UPDATE CompanyContact SET CompanyContactCallTime = 'x'"))
        ' The sql changes Config's value column, not the key.
        Assert.Throws(Of ConfigDataAdapter.ConfigDataChangedException)(changedBehind(New ConfigDataAdapter(), New ConfigDataSet(), "UPDATE Config SET fldConfigValue = 'x'"))
        Assert.Throws(Of CreditReasonDataAdapter.CreditReasonDataChangedException)(changedBehind(New CreditReasonDataAdapter(), New CreditReasonDataSet(), "UPDATE CreditReason SET CreditReasonActive = 0"))
        Assert.Throws(Of EmployeePositionDataAdapter.EmployeePositionDataChangedException)(changedBehind(New EmployeePositionDataAdapter(), New EmployeePositionDataSet(), "UPDATE EmployeePosition SET EmployeePosition = 'x'"))
        Assert.Throws(Of GroupDataAdapter.GroupDataChangedException)(changedBehind(New GroupDataAdapter(), New GroupDataSet(), "UPDATE [Group] SET GroupActive = 0"))
        Assert.Throws(Of LogDataAdapter.LogDataChangedException)(changedBehind(New LogDataAdapter(), New LogDataSet(), "UPDATE Log SET fldLogDescription = 'x'"))
        Assert.Throws(Of LogTypeDataAdapter.LogTypeDataChangedException)(changedBehind(New LogTypeDataAdapter(), New LogTypeDataSet(), "UPDATE LogType SET fldLogTypeActive = 0"))
        Assert.Throws(Of ProductGroupDataAdapter.ProductGroupDataChangedException)(changedBehind(New ProductGroupDataAdapter(), New ProductGroupDataSet(), "UPDATE ProductGroup SET ProductGroupActive = 0"))
        Assert.Throws(Of ProductLocationDataAdapter.ProductLocationDataChangedException)(changedBehind(New ProductLocationDataAdapter(), New ProductLocationDataSet(), "UPDATE ProductLocation SET ProductLocationActive = 0"))
        Assert.Throws(Of ProductTypeDataAdapter.ProductTypeDataChangedException)(changedBehind(New ProductTypeDataAdapter(), New ProductTypeDataSet(), "UPDATE ProductType SET ProductType = 'x'"))
        ' Here the sql changes the product line, and the exception names SpecialsProducts.
        Assert.Throws(Of SpecialsDataAdapter.SpecialsProductsDataChangedException)(changedBehind(New SpecialsDataAdapter(), New SpecialsDataSet(), "UPDATE SpecialsProducts SET SpecialPrice = 6"))
        ' The company's name is still the 'x' the sql wrote, so the refused Update left it alone.
        Assert.Equal("x", db.Exec("SELECT CompanyName FROM Company"))
    End Sub

    <Fact>
    Public Sub ADuplicateKeyEndsInTheAdaptersException()
        Dim db = Seed()
        ' Key K and special 1 exist before any adapter fills.
        db.Exec("INSERT INTO Config (fldConfigKey, fldConfigValue) VALUES ('K', 'V');
            INSERT INTO Specials (SpecialDescription, SpecialStartDate, SpecialEndDate, SpecialAllLevels, SpecialActive) VALUES ('S', '2026-01-01', '2026-01-31', 0, 1)")
        Dim config As New ConfigDataSet()
        ' This adds a new row under the existing key K.
        config.Config.AddConfigRow("K", "W")
        Assert.Throws(Of ConfigDataAdapter.ConfigDuplicateKeyException)(Sub() Call New ConfigDataAdapter().Update(config))
        ' Another user adds the same company, then the same product, to the special after it was filled.
        Dim a As New SpecialsDataAdapter(), specials As New SpecialsDataSet()
        ' The set is filled before the lines below are inserted, so it knows nothing of them.
        a.Fill(specials)
        db.Exec("INSERT INTO SpecialsCompany (SpecialID, CompanyID) VALUES (1, 1); INSERT INTO SpecialsProducts (SpecialID, SpecialPrice, ProductID) VALUES (1, 5, 1)")
        ' Company 1 on special 1 repeats the line just inserted behind the set.
        specials.SpecialsCompany.AddSpecialsCompanyRow(1, 1)
        Assert.Throws(Of SpecialsDataAdapter.SpecialsCompanyDuplicateKeyException)(Sub() a.Update(specials))
        ' Clear drops the pending company line from the set, so the next Update sends only the
        ' product line.
        specials.SpecialsCompany.Clear()
        ' Product 1 on special 1 repeats the inserted line. Only the price differs, and the
        ' duplicate is still reported.
        specials.SpecialsProducts.AddSpecialsProductsRow(1, 1, 4D)
        Assert.Throws(Of SpecialsDataAdapter.SpecialsProductsDuplicateKeyException)(Sub() a.Update(specials))
    End Sub

End Class
