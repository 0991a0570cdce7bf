Imports System.Data.SqlClient
Imports Deklarit.Utils

''' <summary>
''' Read-only adapter that fills OrderRptViewDataSet.OrdersDetails with the lines of one company's
''' orders ordered on one day, with their order, product and line total, in order and product
''' order.
''' </summary>
Public Class OrderRptViewDataAdapter
    Inherits ReportViewDataAdapter
    Implements IOrderRptViewDataAdapter

    Private Const Columns As String = "T1.[OrderID], T5.[EmployeeID], T5.[CompanyID], T6.[CompanyName], T5.[OrderNo], T5.[OrderedDate], T5.[OrderInstructions], T5.[OrderNote], T5.[OrderHalfPackaged], T5.[OrderPackaged], T5.[OrderPickup], T5.[OrderCheckoutDate], T5.[OrderInactive], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T3.[ProductType], T4.[ProductPackaging], T1.[ProductPick], T1.[OrderItemType], T1.[ItemUnitPrice], T1.[ItemQuantity], " & ItemTotalPriceColumn & ", T1.[OrderItemWeight], T1.[OrderItemWeightBased]"
    Private Const FromWhere As String = OrderLinesFrom & " WHERE (T5.[CompanyID] = @intCompanyID) AND (T5.[OrderedDate] >= @dtOrderedDate and T5.[OrderedDate] < @dtNextOrderedDate)"
    Private Const OrderBy As String = " ORDER BY T1.[OrderID], T1.[ProductID]"

    Public Sub New()
        MyBase.New(New SqlParameter("intCompanyID", SqlDbType.Int), New SqlParameter("dtOrderedDate", SqlDbType.DateTime))
    End Sub

    Public Overloads Overrides Function Fill(ByVal dataSet As DataSet) As Integer
        Dim p() As IDataParameter = GetFillParameters()
        Return Fill(CType(dataSet, OrderRptViewDataSet), p(0).Value, p(1).Value)
    End Function

    ''' <summary>
    ''' Fills every matching line. Always returns 0, not a row count.
    ''' </summary>
    Public Overloads Function Fill(ByVal dataSet As OrderRptViewDataSet, ByVal intCompanyID As Integer, ByVal dtOrderedDate As Date) As Integer Implements IOrderRptViewDataAdapter.Fill
        Return FillPage(dataSet, intCompanyID, dtOrderedDate, 0, -1)
    End Function

    ''' <summary>
    ''' Adds the matching lines from startRow on, at most maxRows of them (-1: all). Returns 0.
    ''' </summary>
    Public Function FillPage(ByVal dataSet As OrderRptViewDataSet, ByVal intCompanyID As Integer, ByVal dtOrderedDate As Date, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IOrderRptViewDataAdapter.FillPage
        FillTable(dataSet.OrdersDetails, Columns, FromWhere, OrderBy, startRow, maxRows, QueryParameters(intCompanyID, dtOrderedDate))
        Return 0
    End Function

    Public Function GetRecordCount(ByVal intCompanyID As Integer, ByVal dtOrderedDate As Date) As Integer
        Return CountRows(FromWhere, QueryParameters(intCompanyID, dtOrderedDate))
    End Function

    ''' <summary>
    ''' The ordered date stands for its whole day: from its midnight up to the next.
    ''' </summary>
    Private Shared Function QueryParameters(ByVal intCompanyID As Integer, ByVal dtOrderedDate As Date) As SqlParameter()
        Dim orderedDay As Date = DateTimeUtil.ResetTime(dtOrderedDate)
        Return New SqlParameter() { _
            New SqlParameter("@intCompanyID", CObj(intCompanyID)), _
            New SqlParameter("@dtOrderedDate", orderedDay), _
            New SqlParameter("@dtNextOrderedDate", orderedDay.AddDays(1))}
    End Function

End Class

''' <summary>
''' What callers reach on OrderRptViewDataAdapter through this interface: IDataAdapter and the fill
''' overloads the grid calls.
''' </summary>
Public Interface IOrderRptViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As OrderRptViewDataSet, ByVal intCompanyID As Integer, ByVal dtOrderedDate As Date) As Integer
  Function FillPage(ByVal dataSet As OrderRptViewDataSet, ByVal intCompanyID As Integer, ByVal dtOrderedDate As Date, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
#End Region
End Interface
