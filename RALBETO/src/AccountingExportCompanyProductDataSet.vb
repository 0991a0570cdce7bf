''' <summary>
''' The OrdersDetails that AccountingExportCompanyProductDataAdapter fills: the lines of one
''' product on orders checked out within a date range, with their order, company and line total.
''' </summary>
Public Class AccountingExportCompanyProductDataSet
    Inherits OrdersDetailsReportDataSet

    Public Sub New()
        MyBase.New("OrderID OrderAccountID OrderedDate OrderNo OrderCheckoutDate CompanyID CompanyCode CompanyName CompanyTruckRunNo SpecieDescription ProductID ProductPLUCode ProductDescription ItemTotalPrice OrderItemWeight OrderItemQuantity ProductWeightBased")
    End Sub
End Class
