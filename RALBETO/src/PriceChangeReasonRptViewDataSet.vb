''' <summary>
''' The OrdersDetails that PriceChangeReasonRptViewDataAdapter fills and
''' PriceChangeReasonRptViewDataGrid shows: the lines whose price was changed, with the reason, of
''' the orders of the companies whose name contains a text, ordered within a date range, with the
''' employee who took the order.
''' </summary>
Public Class PriceChangeReasonRptViewDataSet
    Inherits OrdersDetailsReportDataSet

    Public Sub New()
        MyBase.New("OrderID CompanyID CompanyName OrderNo OrderedDate EmployeeID EmployeeFirstName EmployeeLastName ProductID ProductPLUCode ProductDescription ItemUnitPrice ItemQuantity PriceChangeReason")
    End Sub
End Class
