''' <summary>
''' The OrdersDetails that OrderShortagesDataAdapter fills: the lines of orders checked out within a
''' date range that got less than was asked for (OrderItemQuantity below ItemQuantity), of one
''' company or order number or of all, with their order and company.
''' </summary>
Public Class OrderShortagesDataSet
    Inherits OrdersDetailsReportDataSet

    Public Sub New()
        MyBase.New("OrderID CompanyID CompanyName CompanyTruckRunNo OrderedDate OrderNo ProductID ProductPLUCode ProductDescription ItemQuantity OrderItemQuantity OrderItemType")
    End Sub
End Class
