''' <summary>
''' Checks that a caller can fill the typed CompanyGroupSales set with AddOrdersDetailsRow, that
''' Copy keeps its typed table, and that typed properties read the values back, without any
''' database.
''' </summary>
Public Class CompanyGroupSalesTests
    <Fact>
    Public Sub ACallerFillsTheSetAndReadsTheTypedRowsBack()
        Dim ds As New RALBETO.CompanyGroupSalesDataSet()
        ds.OrdersDetails.AddOrdersDetailsRow(1, "Ann", "Lee", 2, "North", "Acme", "555", 3, 1D, 2D, "A1", "Road", "AC1",
            #2026-01-02#, 0D, #2026-01-03#, True, False, "Dock", False, True, False, 7, "P7", "Beef", "Cow", True, 10D, 2.5D, 1D, 25D, 20D)
        Dim copy = CType(ds.Copy(), RALBETO.CompanyGroupSalesDataSet)
        Assert.Equal(1, copy.OrdersDetails.Count)
        Dim row = copy.OrdersDetails(0)
        Assert.Equal("Acme", row.CompanyName)
        Assert.Equal(25D, row.ItemTotalPrice)
        Assert.False(row.OrderExported)
    End Sub
End Class
