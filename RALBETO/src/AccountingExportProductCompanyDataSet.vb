''' <summary>
''' The OrdersDetails that AccountingExportProductCompanyDataAdapter fills: the lines of one
''' company's orders checked out within a date range, with their order and line total.
''' </summary>
Public Class AccountingExportProductCompanyDataSet
    Inherits OrdersDetailsReportDataSet

    Public Sub New()
        MyBase.New("OrderID OrderNo OrderAccountID OrderedDate OrderCheckoutDate CompanyID CompanyName CompanyCode CompanyTruckRunNo SpecieDescription ProductPLUCode ProductDescription ItemTotalPrice OrderItemWeight OrderItemQuantity ProductWeightBased")
    End Sub
End Class
