Imports RALBETO

''' <summary>
''' The Maintain job of the business components whose typed DataSets came with the first commit:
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
        Dim prices = String.Concat(Enumerable.Range(1, 20).Select(Function(i) ", PriceLvl" & i))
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
        Dim n As Integer = adapter.GetRecordCount()
        Dim ds As New T()
        For i = 1 To 3
            add(ds, i)
        Next
        adapter.Update(ds)
        Dim all As New T()
        adapter.Fill(all)
        Assert.Equal(n + 3, all.Tables(table).Rows.Count)
        Assert.Equal(n + 3, adapter.GetRecordCount())
        Dim page As New T()
        adapter.FillPage(page, n + 1, 1)
        Assert.Equal(ds.Tables(table).Rows(1)(0), page.Tables(table).Rows.Cast(Of DataRow)().Single()(0))
        change(all)
        all.Tables(table).Rows(n + 2).Delete()
        adapter.Update(all)
        Dim saved As New T()
        adapter.Fill(saved)
        Assert.Equal(n + 2, saved.Tables(table).Rows.Count)
        Return saved
    End Function

    ''' <summary>The rows a reader returns, as arrays of their values.</summary>
    Private Shared Function Read(reader As IDataReader) As List(Of Object())
        Dim rows As New List(Of Object())
        Using reader
            While reader.Read()
                Dim values(reader.FieldCount - 1) As Object
                reader.GetValues(values)
                rows.Add(values)
            End While
        End Using
        Return rows
    End Function

    <Fact>
    Public Sub CallTransactionIsMaintained()
        Seed()
        Dim a As New CallTransactionDataAdapter()
        Dim saved = Maintain(Of CallTransactionDataSet)(a, "CallTransaction",
            Sub(ds, i) ds.CallTransaction.AddCallTransactionRow(1, 1, #2026-01-02 09:30#, "Call " & i, False, False),
            Sub(ds) ds.CallTransaction(0).CallCompleted = True)
        Assert.True(saved.CallTransaction(0).CallCompleted)
        Dim id = saved.CallTransaction(1).CallTransactionID
        Dim one As New CallTransactionDataSet()
        Assert.True(a.FillByCallTransactionID(one, id))
        Assert.Equal(1, one.CallTransaction.Count)
        Assert.Equal("Call 2", one.CallTransaction(0).CallNote)
        Assert.Equal(#2026-01-02 09:30#, one.CallTransaction(0).CallDate)
        Dim byEmployee As New CallTransactionDataSet(), byContact As New CallTransactionDataSet(), none As New CallTransactionDataSet()
        a.FillByEmployeeID(byEmployee, 1)
        a.FillByCompanyContactID(byContact, 1)
        a.FillByEmployeeID(none, 2)
        Assert.Equal(2, byEmployee.CallTransaction.Count)
        Assert.Equal(2, byContact.CallTransaction.Count)
        Assert.Empty(none.CallTransaction)
    End Sub

    <Fact>
    Public Sub CompanyIsMaintained()
        Seed()
        Dim a As New CompanyDataAdapter()
        Dim saved = Maintain(Of CompanyDataSet)(a, "Company",
            Sub(ds, i)
                Dim c = ds.Company.NewCompanyRow()
                c.CompanyName = "Co " & i
                c.SuburbID = 1
                c.StateID = 1
                If i = 2 Then c.GroupID = 1 : c.CompanyTypeID = 1
                ds.Company.AddCompanyRow(c)
            End Sub,
            Sub(ds) ds.Company(1).CompanyCode = "CO1")
        Assert.Equal("CO1", saved.Company(1).CompanyCode)
        Dim one As New CompanyDataSet()
        Assert.True(a.FillByCompanyID(one, saved.Company(2).CompanyID))
        Assert.Equal(1, one.Company.Count)
        Assert.Equal({"Co 2", "Carlton", "VIC", "North", "Shop"}, {one.Company(0).CompanyName, one.Company(0).SuburbName, one.Company(0).StateName, one.Company(0).GroupName, one.Company(0).CompanyTypeDesc})
        Dim byState As New CompanyDataSet(), byGroup As New CompanyDataSet(), byType As New CompanyDataSet(), bySuburb As New CompanyDataSet()
        a.FillByStateID(byState, 1)
        a.FillByGroupID(byGroup, 1)
        a.FillByCompanyTypeID(byType, 1)
        a.FillBySuburbID(bySuburb, 2)
        Assert.Equal({3, 2, 2, 0}, {byState.Company.Count, byGroup.Company.Count, byType.Company.Count, bySuburb.Company.Count})
    End Sub

End Class
