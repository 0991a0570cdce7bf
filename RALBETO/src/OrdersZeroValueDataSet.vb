''' <summary>
''' The Orders that OrdersZeroValueDataAdapter fills: orders checked out within a date range whose
''' lines add up to nothing, with their company and employee.
''' </summary>
Public Class OrdersZeroValueDataSet
    Inherits OrdersReportDataSet

    Public Sub New()
        MyBase.New("OrderID OrderAccountID OrderedDate OrderNo OrderCheckoutDate EmployeeFirstName EmployeeLastName CompanyID CompanyName CompanyTel OrderTotalCost OrderTotalWeight")
    End Sub
End Class
