''' <summary>
''' The OrdersDetails that OrderRptViewDataAdapter fills and OrderRptViewDataGrid shows: the lines of
''' one company's orders of one day, with their order, product and line total.
''' </summary>
Public Class OrderRptViewDataSet
    Inherits OrdersDetailsReportDataSet

    Public Sub New()
        MyBase.New("OrderID EmployeeID CompanyID CompanyName OrderNo OrderedDate OrderInstructions OrderNote OrderHalfPackaged OrderPackaged OrderPickup OrderCheckoutDate OrderInactive ProductID ProductPLUCode ProductDescription ProductType ProductPackaging ProductPick OrderItemType ItemUnitPrice ItemQuantity ItemTotalPrice OrderItemWeight OrderItemWeightBased")
    End Sub
End Class
