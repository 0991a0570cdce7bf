''' <summary>
''' The OrdersDetails that OrderZeroProductsDataAdapter fills: the lines of orders checked out
''' within a date range that got neither quantity nor weight, with their order, employee and
''' company.
''' </summary>
Public Class OrderZeroProductsDataSet
    Inherits OrdersDetailsReportDataSet

    Public Sub New()
        MyBase.New("OrderID OrderAccountID OrderNo OrderedDate OrderCheckoutDate EmployeeFirstName EmployeeLastName CompanyID CompanyName CompanyTel ProductID ProductPLUCode ProductDescription ItemQuantity OrderItemType OrderItemNote OrderItemWeight OrderItemQuantity")
    End Sub
End Class
