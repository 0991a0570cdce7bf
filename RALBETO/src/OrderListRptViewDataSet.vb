''' <summary>
''' The OrdersDetails that OrderListRptViewDataAdapter fills and OrderListRptViewDataGrid shows: the
''' lines of the orders ordered within a date range, with their order, company, product and line
''' total.
''' </summary>
Public Class OrderListRptViewDataSet
    Inherits OrdersDetailsReportDataSet

    Public Sub New()
        MyBase.New("OrderID EmployeeID CompanyID CompanyName OrderNo OrderedDate OrderInstructions OrderNote OrderHalfPackaged OrderPackaged OrderPickup OrderCheckoutDate OrderInactive ProductID ProductPLUCode ProductDescription ProductType ProductPackaging OrderItemType ItemUnitPrice ItemQuantity ItemTotalPrice OrderItemWeight")
    End Sub
End Class
