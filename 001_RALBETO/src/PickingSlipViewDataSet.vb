''' <summary>
''' The OrdersDetails that PickingSlipViewDataAdapter fills and PickingSlipViewDataGrid shows: the
''' lines of one order of a company on one day that are, or are not, in a picking list, with their
''' order, product and line total.
''' </summary>
Public Class PickingSlipViewDataSet
    Inherits OrdersDetailsReportDataSet

    ''' <summary>
    ''' The report sets' shared types give EmployeeID, OrderPickup, ProductPick and InPickingList no
    ''' type of their own, so they are typed here as the adapter reads them.
    ''' </summary>
    Public Sub New()
        MyBase.New("OrderID EmployeeID CompanyID CompanyName OrderNo OrderedDate OrderInstructions OrderNote OrderHalfPackaged OrderPackaged OrderPickup OrderCheckoutDate OrderInactive ProductID ProductPLUCode ProductEANBarcode ProductDescription CyhperType ProductType ProductPackaging ProductPick OrderItemType ItemUnitPrice ItemQuantity ItemTotalPrice OrderItemWeight OrderItemWeightBased OrderItemNote InPickingList")
        OrdersDetails.Columns("EmployeeID").DataType = GetType(Integer)
        OrdersDetails.Columns("OrderPickup").DataType = GetType(Boolean)
        OrdersDetails.Columns("ProductPick").DataType = GetType(Boolean)
        OrdersDetails.Columns("InPickingList").DataType = GetType(Boolean)
    End Sub
End Class
