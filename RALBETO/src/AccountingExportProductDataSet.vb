''' <summary>
''' The OrdersDetails that AccountingExportProductDataAdapter fills: the lines of orders checked
''' out within a date range, with their order, company and line total.
''' </summary>
Public Class AccountingExportProductDataSet
    Inherits OrdersDetailsReportDataSet

    Public Sub New()
        MyBase.New("OrderID OrderNo OrderAccountID OrderedDate OrderCheckoutDate CompanyName CompanyCode CompanyTruckRunNo SpecieDescription ProductPLUCode ProductDescription ItemTotalPrice OrderItemWeight OrderItemQuantity ProductWeightBased")
    End Sub
End Class
