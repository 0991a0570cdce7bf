''' <summary>
''' The Orders that CustomerSalesRptViewDataAdapter fills and CustomerSalesRptViewDataGrid shows:
''' active orders of the companies whose name contains a text, ordered within a date range, with
''' their totals.
''' </summary>
Public Class CustomerSalesRptViewDataSet
    Inherits OrdersReportDataSet

    Public Sub New()
        MyBase.New("OrderID OrderNo CompanyName OrderedDate OrderTotalWeight OrderTotalCost OrderInactive")
    End Sub
End Class
