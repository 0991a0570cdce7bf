''' <summary>
''' The Orders that AccountingExport2DataAdapter fills: as AccountingExport, leaving out companies
''' whose CompanyCustomText5 is Y.
''' </summary>
Public Class AccountingExport2DataSet
    Inherits OrdersReportDataSet

    Public Sub New()
        MyBase.New("OrderID OrderAccountID OrderNo OrderedDate OrderCheckoutDate CompanyName CompanyCode CompanyTruckRunNo EmployeeFirstName EmployeeLastName OrderTotalWeight OrderTotalCost OrderPackaged OrderHalfPackaged OrderReady OrderInactive OrderExported")
    End Sub
End Class
