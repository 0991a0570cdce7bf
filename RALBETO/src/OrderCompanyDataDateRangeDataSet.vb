''' <summary>
''' The Orders that OrderCompanyDataDateRangeDataAdapter fills: one company's orders checked out
''' within a date range, with their employee and totals before and after the order discount.
''' </summary>
Public Class OrderCompanyDataDateRangeDataSet
    Inherits OrdersReportDataSet

    Public Sub New()
        MyBase.New("OrderID EmployeeFirstName EmployeeLastName CompanyName OrderNo OrderedDate OrderCheckoutDate OrderDiscount OrderTotalWeight OrderTotalCost OrderTotalCostWithDiscount OrderPackaged OrderHalfPackaged CompanyTruckRunNo OrderInactive OrderReady")
    End Sub
End Class
