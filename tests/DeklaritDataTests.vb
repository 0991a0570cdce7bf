' Runs the generated adapters and readers against a fresh SQLite database. CompanyType and State
' each go through insert, paged read, change, delete and a final read, and readers then read the
' surviving row. Two more tests check that stale rows, blocked deletes, duplicate keys and missing
' references surface as each adapter's own nested exception and leave the tables unchanged.
Imports RALBETO

''' <summary>Adapters and readers running their SQL through the Deklarit stand-in on a fresh SQLite database.</summary>
Public Class DeklaritDataTests
    <Fact>
    Public Sub TheCompanyTypeAdapterFillsPagesInsertsChangesAndDeletesAndItsReaderReadsTheTable()
        TestDb.Fresh()
        Dim adapter As New CompanyTypeDataAdapter()
        Dim ds As New CompanyTypeDataSet()
        ds.CompanyType.AddCompanyTypeRow("Retail", False)
        ds.CompanyType.AddCompanyTypeRow("Wholesale", True)
        adapter.Update(ds)
        ' Update writes the generated keys back into ds, so the second added row gets 2, a Short
        ' here.
        Assert.Equal(2S, ds.CompanyType(1).CompanyTypeID)

        Dim page As New CompanyTypeDataSet()
        adapter.FillPage(page, 1, 1)
        Assert.Equal(1, page.CompanyType.Count)
        ' The page is the second row, Wholesale, which was added with inactive set to True.
        Assert.True(page.CompanyType(0).CompanyTypeInactive)
        page.CompanyType(0).CompanyTypeDesc = "Trade"
        adapter.Update(page)
        ' ds still holds the first row, Retail, so this delete is unaffected by the page's
        ' separate change.
        ds.CompanyType(0).Delete()
        adapter.Update(ds)

        Dim all As New CompanyTypeDataSet()
        adapter.Fill(all)
        Assert.Equal(1, all.CompanyType.Count)
        Assert.Equal("Trade", all.CompanyType(0).CompanyTypeDesc)
        Using reader As New CompanyTypeDataReader()
            Dim r = reader.Open()
            Assert.True(r.Read())
            ' The reader returns the description at ordinal 2.
            Assert.Equal("Trade", r.GetString(2))
            Assert.False(r.Read())
        End Using
    End Sub

    <Fact>
    Public Sub TheStateAdapterFillsPagesInsertsChangesAndDeletesAndItsReaderReadsARow()
        TestDb.Fresh()
        Dim adapter As New StateDataAdapter()
        Dim ds As New StateDataSet()
        ds.State.AddStateRow("Victoria")
        ds.State.AddStateRow("Tasmania")
        adapter.Update(ds)
        Assert.Equal(2, ds.State(1).StateID)

        Dim page As New StateDataSet()
        adapter.FillPage(page, 1, 1)
        Assert.Equal(1, page.State.Count)
        page.State(0).StateName = "Queensland"
        adapter.Update(page)
        ds.State(0).Delete()
        adapter.Update(ds)

        Dim all As New StateDataSet()
        adapter.Fill(all)
        Assert.Equal(1, all.State.Count)
        Assert.Equal("Queensland", all.State(0).StateName)
        Using reader As New StateDataReader()
            Dim r = reader.OpenByStateID(2)
            Assert.True(r.Read())
            Assert.Equal("Queensland", r.GetString(1))
            Assert.False(r.Read())
        End Using
    End Sub

    <Fact>
    Public Sub AStaleRowAndADeleteOtherRowsPointAtEndInTheAdaptersExceptionsAndWriteNothing()
        Dim db = TestDb.Fresh()
        db.Exec("INSERT INTO CompanyType (CompanyTypeInactive, CompanyTypeDesc) VALUES (0, 'Retail')")
        Dim adapter As New CompanyTypeDataAdapter()
        Dim ds As New CompanyTypeDataSet()
        adapter.Fill(ds)
        ' This changes the row behind the adapter's back, so the original value held in ds no
        ' longer matches the stored one.
        db.Exec("UPDATE CompanyType SET CompanyTypeDesc = 'Theirs'")
        ds.CompanyType(0).CompanyTypeDesc = "Mine"
        Assert.Throws(Of CompanyTypeDataAdapter.CompanyTypeDataChangedException)(Sub() adapter.Update(ds))

        ds = New CompanyTypeDataSet()
        adapter.Fill(ds)
        db.Exec("INSERT INTO State (StateName) VALUES ('Victoria'); INSERT INTO Suburb (SuburbName) VALUES ('Carlton')")
        ' The company refers to CompanyType 1, so deleting that type must be refused.
        db.Exec("INSERT INTO Company (CompanyTruckRunNo, CompanyDeliveryPriority, CompanyTerminalNo, CompanyPricingLevel, CompanyInactive, " &
                "CompanyAddress, CompanyWebsite, CompanyCode, CompanyName, SuburbID, StateID, CompanyTypeID) VALUES (1, 1, 1, 1, 0, 'Road', '', 'A1', 'Acme', 1, 1, 1)")
        ds.CompanyType(0).Delete()
        Assert.Throws(Of CompanyTypeDataAdapter.CompanyInvalidDeleteException)(Sub() adapter.Update(ds))
        ' Exec returns the selected value. "Theirs" shows that neither the rejected change nor the
        ' refused delete wrote anything.
        Assert.Equal("Theirs", db.Exec("SELECT CompanyTypeDesc FROM CompanyType"))
    End Sub

    <Fact>
    Public Sub ADuplicateKeyAndAMissingForeignKeyEndInTheAdaptersExceptions()
        Dim db = TestDb.Fresh()
        db.Exec("INSERT INTO Config (fldConfigKey, fldConfigValue) VALUES ('Printer', 'A')")
        Dim config As New ConfigDataSet()
        config.Config.AddConfigRow("Printer", "B")
        ' Printer already exists, so inserting it again is a duplicate key.
        Assert.Throws(Of ConfigDataAdapter.ConfigDuplicateKeyException)(Sub() Call New ConfigDataAdapter().Update(config))

        Dim log As New LogDataSet()
        log.Log.AddLogRow(#2026-01-02 03:04:05#, 7, "Started", 1)
        ' The log row names a log type that the fresh database does not hold.
        Assert.Throws(Of LogDataAdapter.LogTypeForeignKeyNotFoundException)(Sub() Call New LogDataAdapter().Update(log))
        ' SQLite's COUNT comes back as a Long, and zero shows that the failed insert left nothing
        ' behind.
        Assert.Equal(0L, db.Exec("SELECT COUNT(*) FROM Log"))
    End Sub
End Class
