''' <summary>
''' The OrdersDetails that OrderListRptViewDataAdapter fills and OrderListRptViewDataGrid shows: the
''' lines of the orders ordered within a date range, with their order, company, product and line
''' total.
''' </summary>
Public Class OrderListRptViewDataSet
    Inherits OrdersDetailsReportDataSet

    ''' <summary>
    ''' The report sets' shared types give EmployeeID and OrderPickup no type of their own, so they
    ''' are typed here as the adapter reads them.
    ''' </summary>
    Public Sub New()
        MyBase.New("OrderID EmployeeID CompanyID CompanyName OrderNo OrderedDate OrderInstructions OrderNote OrderHalfPackaged OrderPackaged OrderPickup OrderCheckoutDate OrderInactive ProductID ProductPLUCode ProductDescription ProductType ProductPackaging OrderItemType ItemUnitPrice ItemQuantity ItemTotalPrice OrderItemWeight")
        OrdersDetails.Columns("EmployeeID").DataType = GetType(Integer)
        OrdersDetails.Columns("OrderPickup").DataType = GetType(Boolean)
    End Sub
End Class
