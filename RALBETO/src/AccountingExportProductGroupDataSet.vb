''' <summary>
''' The OrdersDetails that AccountingExportProductGroupDataAdapter fills: the lines of orders of
''' one company group checked out within a date range, with their order, company, group and line
''' total.
''' </summary>
Public Class AccountingExportProductGroupDataSet
    Inherits OrdersDetailsReportDataSet

    Public Sub New()
        MyBase.New("OrderID OrderNo OrderAccountID OrderedDate OrderCheckoutDate CompanyID CompanyCode CompanyName GroupID GroupName CompanyTruckRunNo SpecieDescription ProductPLUCode ProductDescription ItemTotalPrice OrderItemWeight OrderItemQuantity ProductWeightBased")
    End Sub
End Class
