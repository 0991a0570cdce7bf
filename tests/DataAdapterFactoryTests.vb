''' <summary>
''' Follows a grid's path to its data. The factory's provider is cleared and rebuilt by type name,
''' the factory hands out the State adapter as its interface, and Fill and FillPage run through that
''' interface on three seeded states.
''' </summary>
Public Class DataAdapterFactoryTests
    <Fact>
    Public Sub AGridGetsItsAdapterFromTheFactoryAndFillsThroughTheInterface()
        Dim db = TestDb.Fresh()
        For Each name In {"NSW", "VIC", "QLD"}
            db.Exec("INSERT INTO [State] ([StateName]) VALUES (@p0)", name)
        Next
        ' As StateDataGrid's constructor does when no provider is set.
        RALBETO.DataAdapterFactory.Provider = Nothing
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then RALBETO.DataAdapterFactory.Provider = Activator.CreateInstance("RALBETO", "RALBETO.SimpleDataAdapterFactory").Unwrap
        Dim da As RALBETO.IStateDataAdapter = RALBETO.DataAdapterFactory.GetStateDataAdapter()

        Dim all As New RALBETO.StateDataSet()
        da.Fill(all)
        Assert.Equal(3, all.State.Count)

        Dim page As New RALBETO.StateDataSet()
        ' With both arguments 1, the page holds only the second inserted state.
        da.FillPage(page, 1, 1)
        Assert.Equal(1, page.State.Count)
        Assert.Equal("VIC", page.State(0).StateName)
    End Sub
End Class
