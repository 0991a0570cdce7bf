''' <summary>
''' The OrdersDetails that dvProductSaleSummaryDataAdapter fills: the
''' sale lines of orders made within a date range, of one company or of all, with their product,
''' prices and line total.
''' </summary>
Public Class dvProductSaleSummaryDataSet
    Inherits OrdersDetailsReportDataSet

    Public Sub New()
        MyBase.New("OrderedDate CompanyID CompanyName CompanyPricingLevel ProductPLUCode ProductEANBarcode ProductAccountingCode ProductWeightBased OrderItemWeightBased ProductDescription SpecieDescription ProductPrice ProductCost ItemQuantity OrderItemType OrderItemWeight OrderItemQuantity ItemUnitPrice ItemTotalPrice")
    End Sub
End Class
