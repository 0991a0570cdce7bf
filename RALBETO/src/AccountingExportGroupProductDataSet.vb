''' <summary>
''' The OrdersDetails that AccountingExportGroupProductDataAdapter fills: the lines of one product
''' group on orders checked out within a date range, with their order, company and line total.
''' </summary>
Public Class AccountingExportGroupProductDataSet
    Inherits OrdersDetailsReportDataSet

    Public Sub New()
        MyBase.New("OrderID OrderNo OrderAccountID OrderedDate OrderCheckoutDate CompanyID CompanyName CompanyCode ProductGroupID ProductGroupDescription CompanyTruckRunNo SpecieDescription ProductPLUCode ProductDescription ItemTotalPrice OrderItemWeight OrderItemQuantity ProductWeightBased")
    End Sub
End Class
