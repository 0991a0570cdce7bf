Imports System.Data.SqlClient
Imports Deklarit.Utils

''' <summary>
''' Read-only adapter that fills OrderListRptViewDataSet.OrdersDetails with the lines of the orders
''' whose ordered date falls in an inclusive range, with their order, company, product and line
''' total, in order and product order.
''' </summary>
Public Class OrderListRptViewDataAdapter
    Inherits ReportViewDataAdapter
    Implements IOrderListRptViewDataAdapter

    Private Const Columns As String = "T1.[OrderID], T5.[EmployeeID], T5.[CompanyID], T6.[CompanyName], T5.[OrderNo], T5.[OrderedDate], T5.[OrderInstructions], T5.[OrderNote], T5.[OrderHalfPackaged], T5.[OrderPackaged], T5.[OrderPickup], T5.[OrderCheckoutDate], T5.[OrderInactive], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T3.[ProductType], T4.[ProductPackaging], T1.[OrderItemType], T1.[ItemUnitPrice], T1.[ItemQuantity], " & ItemTotalPriceColumn & ", T1.[OrderItemWeight]"
    Private Const FromWhere As String = OrderLinesFrom & " WHERE (T5.[OrderedDate] >= @dtStartOrderDate and T5.[OrderedDate] <= @dtEndOrderDate)"
    Private Const OrderBy As String = " ORDER BY T1.[OrderID], T1.[ProductID]"

    Public Sub New()
        MyBase.New(New SqlParameter("dtStartOrderDate", SqlDbType.DateTime), New SqlParameter("dtEndOrderDate", SqlDbType.DateTime))
    End Sub

    Public Overloads Overrides Function Fill(ByVal dataSet As DataSet) As Integer
        Dim p() As IDataParameter = GetFillParameters()
        Return Fill(CType(dataSet, OrderListRptViewDataSet), p(0).Value, p(1).Value)
    End Function

    ''' <summary>
    ''' Fills every matching line. Always returns 0, not a row count.
    ''' </summary>
    Public Overloads Function Fill(ByVal dataSet As OrderListRptViewDataSet, ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date) As Integer Implements IOrderListRptViewDataAdapter.Fill
        Return FillPage(dataSet, dtStartOrderDate, dtEndOrderDate, 0, -1)
    End Function

    ''' <summary>
    ''' Adds the matching lines from startRow on, at most maxRows of them (-1: all). Returns 0.
    ''' </summary>
    Public Function FillPage(ByVal dataSet As OrderListRptViewDataSet, ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IOrderListRptViewDataAdapter.FillPage
        FillTable(dataSet.OrdersDetails, Columns, FromWhere, OrderBy, startRow, maxRows, QueryParameters(dtStartOrderDate, dtEndOrderDate))
        Return 0
    End Function

    Public Function GetRecordCount(ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date) As Integer
        Return CountRows(FromWhere, QueryParameters(dtStartOrderDate, dtEndOrderDate))
    End Function

    ''' <summary>
    ''' Both bounds lose their milliseconds, as in the other order-date reports.
    ''' </summary>
    Private Shared Function QueryParameters(ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date) As SqlParameter()
        Return New SqlParameter() { _
            New SqlParameter("@dtStartOrderDate", DateTimeUtil.ResetMilliseconds(dtStartOrderDate)), _
            New SqlParameter("@dtEndOrderDate", DateTimeUtil.ResetMilliseconds(dtEndOrderDate))}
    End Function

End Class

''' <summary>
''' What callers reach on OrderListRptViewDataAdapter through this interface: IDataAdapter and the
''' fill overloads the grids call.
''' </summary>
Public Interface IOrderListRptViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As OrderListRptViewDataSet, ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date) As Integer
  Function FillPage(ByVal dataSet As OrderListRptViewDataSet, ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
#End Region
End Interface
