Public Class GridTests
    <Fact>
    Public Sub CompanyTypeGridShowsTheDatabaseRowsWhenItsFormOpens()
        Dim db = TestDb.Fresh()
        db.Exec("INSERT INTO [CompanyType] ([CompanyTypeInactive], [CompanyTypeDesc]) VALUES (0, @p0), (1, @p1)", "Retail", "Wholesale")
        Using form As New Form()
            Dim grid As New SelveDor.Components.dgCompanyTypeUserDataGrid() With {.Dock = DockStyle.Fill}
            form.Controls.Add(grid)
            form.Show()
            Application.DoEvents()
            Assert.Equal({"Retail", "Wholesale"}, grid.DataView.Cast(Of DataRowView)().Select(Function(r) CStr(r("CompanyTypeDesc"))))
        End Using
    End Sub
End Class
