''' <summary>
''' The OrdersDetails that AccountingExportProduct2DataAdapter fills: as AccountingExportProduct,
''' leaving out companies whose CompanyCustomText5 is Y, with the unit price.
''' </summary>
Public Class AccountingExportProduct2DataSet
    Inherits OrdersDetailsReportDataSet

    Public Sub New()
        MyBase.New("OrderID OrderAccountID OrderNo OrderedDate OrderCheckoutDate CompanyName CompanyTruckRunNo SpecieDescription ProductPLUCode ProductDescription ItemUnitPrice ItemTotalPrice OrderItemWeight OrderItemQuantity ProductWeightBased")
    End Sub
End Class
