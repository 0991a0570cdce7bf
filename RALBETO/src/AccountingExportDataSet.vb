''' <summary>
''' The Orders that AccountingExportDataAdapter fills: orders checked out within a date range whose
''' lines cost more than nothing, with their company, employee and totals.
''' </summary>
Public Class AccountingExportDataSet
    Inherits OrdersReportDataSet

    Public Sub New()
        MyBase.New("OrderID OrderAccountID OrderNo OrderedDate OrderCheckoutDate CompanyCode CompanyName CompanyTruckRunNo EmployeeFirstName EmployeeLastName OrderTotalWeight OrderTotalCost OrderPackaged OrderHalfPackaged OrderReady OrderInactive OrderExported")
    End Sub
End Class
