''' <summary>
''' The OrdersDetails that OrderZeroProductsNoNADataAdapter fills: as OrderZeroProducts, for the
''' lines whose note marks the product as not available.
''' </summary>
Public Class OrderZeroProductsNoNADataSet
    Inherits OrdersDetailsReportDataSet

    Public Sub New()
        MyBase.New("OrderID OrderAccountID OrderNo OrderedDate OrderCheckoutDate EmployeeFirstName EmployeeLastName CompanyID CompanyName CompanyTel ProductID ProductPLUCode ProductDescription ItemQuantity OrderItemType OrderItemNote OrderItemWeight OrderItemQuantity")
    End Sub
End Class
