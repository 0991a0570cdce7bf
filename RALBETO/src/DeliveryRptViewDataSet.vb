''' <summary>
''' The DeliveryDetails that DeliveryRptViewDataAdapter fills and DeliveryRptViewDataGrid shows: the
''' orders on the deliveries of one driver and car plate on one day, with the customer and its
''' suburb and state. Its columns are those the grid's table styles map, typed as the reader's query
''' returns them.
''' </summary>
Public Class DeliveryRptViewDataSet
    Inherits DataSet

    Public Sub New()
        MyBase.New("DeliveryRptViewDataSet")
        With Tables.Add("DeliveryDetails").Columns
            .Add("DeliveryID", GetType(Integer))
            .Add("DeliveryDate", GetType(Date))
            .Add("CarPlate", GetType(String))
            .Add("EmployeeFirstName", GetType(String))
            .Add("EmployeeLastName", GetType(String))
            .Add("DeliveryPriority", GetType(Short))
            .Add("DeliveryInstructions", GetType(String))
            .Add("OrderID", GetType(Integer))
            .Add("OrderNo", GetType(String))
            .Add("CompanyName", GetType(String))
            .Add("CompanyAddress", GetType(String))
            .Add("SuburbName", GetType(String))
            .Add("StateName", GetType(String))
            .Add("SuburbPostcode", GetType(String))
        End With
    End Sub

    ''' <summary>
    ''' The one table. Looked up each time rather than cached, because Clone and Merge rebuild the
    ''' Tables collection.
    ''' </summary>
    Public ReadOnly Property DeliveryDetails() As DataTable
        Get
            Return Tables("DeliveryDetails")
        End Get
    End Property
End Class
