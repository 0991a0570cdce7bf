''' <summary>
''' The OrdersDetails that PickingSlipViewDataAdapter fills and PickingSlipViewDataGrid shows: the
''' lines of one order of a company on one day that are, or are not, in a picking list, with their
''' order, product and line total.
''' </summary>
Public Class PickingSlipViewDataSet
    Inherits OrdersDetailsReportDataSet

    Public Sub New()
        MyBase.New("OrderID EmployeeID CompanyID CompanyName OrderNo OrderedDate OrderInstructions OrderNote OrderHalfPackaged OrderPackaged OrderPickup OrderCheckoutDate OrderInactive ProductID ProductPLUCode ProductEANBarcode ProductDescription CyhperType ProductType ProductPackaging ProductPick OrderItemType ItemUnitPrice ItemQuantity ItemTotalPrice OrderItemWeight OrderItemWeightBased OrderItemNote InPickingList")
    End Sub
End Class
