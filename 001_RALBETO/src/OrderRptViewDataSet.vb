''' <summary>
''' The OrdersDetails that OrderRptViewDataAdapter fills and OrderRptViewDataGrid shows: the lines of
''' one company's orders of one day, with their order, product and line total.
''' </summary>
Public Class OrderRptViewDataSet
    Inherits OrdersDetailsReportDataSet

    ''' <summary>
    ''' The report sets' shared types give EmployeeID, OrderPickup and ProductPick no type of their
    ''' own, so they are typed here as the adapter reads them.
    ''' </summary>
    Public Sub New()
        MyBase.New("OrderID EmployeeID CompanyID CompanyName OrderNo OrderedDate OrderInstructions OrderNote OrderHalfPackaged OrderPackaged OrderPickup OrderCheckoutDate OrderInactive ProductID ProductPLUCode ProductDescription ProductType ProductPackaging ProductPick OrderItemType ItemUnitPrice ItemQuantity ItemTotalPrice OrderItemWeight OrderItemWeightBased")
        OrdersDetails.Columns("EmployeeID").DataType = GetType(Integer)
        OrdersDetails.Columns("OrderPickup").DataType = GetType(Boolean)
        OrdersDetails.Columns("ProductPick").DataType = GetType(Boolean)
    End Sub
End Class
