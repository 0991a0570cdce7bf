''' <summary>
''' The Orders that AccountingExportGroupDataAdapter fills: orders of one company group checked out
''' within a date range, with their company, group, employee and totals.
''' </summary>
Public Class AccountingExportGroupDataSet
    Inherits OrdersReportDataSet

    Public Sub New()
        MyBase.New("OrderID OrderNo OrderAccountID OrderedDate OrderCheckoutDate CompanyName CompanyCode CompanyTruckRunNo GroupID GroupName EmployeeFirstName EmployeeLastName OrderTotalWeight OrderTotalCost OrderPackaged OrderHalfPackaged OrderReady OrderInactive OrderExported")
    End Sub
End Class
