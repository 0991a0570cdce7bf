''' <summary>
''' The Orders that OrderDataDateRangeDataAdapter fills: orders checked out within a date range,
''' with their company, employee and totals before and after the order discount.
''' </summary>
Public Class OrderDataDateRangeDataSet
    Inherits OrdersReportDataSet

    Public Sub New()
        MyBase.New("OrderID OrderAccountID EmployeeFirstName EmployeeLastName CompanyCode CompanyName CompanyTruckRunNo OrderNo OrderedDate OrderCheckoutDate OrderNote OrderDiscount OrderTotalWeight OrderTotalCost OrderTotalCostWithDiscount OrderPackaged OrderHalfPackaged OrderInactive OrderReady OrderExported")
    End Sub
End Class
