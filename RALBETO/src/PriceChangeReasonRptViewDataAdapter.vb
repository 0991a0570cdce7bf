Imports System.Data.SqlClient
Imports Deklarit.Utils

''' <summary>
''' Read-only adapter that fills PriceChangeReasonRptViewDataSet.OrdersDetails with the lines that
''' carry a price change reason, of the orders of the companies whose name contains a text and whose
''' ordered date falls in an inclusive range, with the employee who took the order, in order and
''' product order.
''' </summary>
Public Class PriceChangeReasonRptViewDataAdapter
    Inherits ReportViewDataAdapter
    Implements IPriceChangeReasonRptViewDataAdapter

    Private Const Columns As String = "T1.[OrderID], T3.[CompanyID], T4.[CompanyName], T3.[OrderNo], T3.[OrderedDate], T3.[EmployeeID], T5.[EmployeeFirstName], T5.[EmployeeLastName], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ItemUnitPrice], T1.[ItemQuantity], T1.[PriceChangeReason]"
    Private Const FromWhere As String = " FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T4 ON T4.[CompanyID] = T3.[CompanyID]) INNER JOIN [Employee] T5 ON T5.[EmployeeID] = T3.[EmployeeID]) WHERE (T4.[CompanyName] like '%' + @strCompanyName + '%') AND (T3.[OrderedDate] >= @dtStartOrderDate and T3.[OrderedDate] <= @dtEndOrderDate) AND (T1.[PriceChangeReason] <> '')"
    Private Const OrderBy As String = " ORDER BY T1.[OrderID], T1.[ProductID]"

    Public Sub New()
        MyBase.New(New SqlParameter("strCompanyName", SqlDbType.VarChar), New SqlParameter("dtStartOrderDate", SqlDbType.DateTime), New SqlParameter("dtEndOrderDate", SqlDbType.DateTime))
    End Sub

    Public Overloads Overrides Function Fill(ByVal dataSet As DataSet) As Integer
        Dim p() As IDataParameter = GetFillParameters()
        Return Fill(CType(dataSet, PriceChangeReasonRptViewDataSet), p(0).Value, p(1).Value, p(2).Value)
    End Function

    ''' <summary>
    ''' Fills every matching line. Always returns 0, not a row count.
    ''' </summary>
    Public Overloads Function Fill(ByVal dataSet As PriceChangeReasonRptViewDataSet, ByVal strCompanyName As String, ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date) As Integer Implements IPriceChangeReasonRptViewDataAdapter.Fill
        Return FillPage(dataSet, strCompanyName, dtStartOrderDate, dtEndOrderDate, 0, -1)
    End Function

    ''' <summary>
    ''' Adds the matching lines from startRow on, at most maxRows of them (-1: all). Returns 0.
    ''' </summary>
    Public Function FillPage(ByVal dataSet As PriceChangeReasonRptViewDataSet, ByVal strCompanyName As String, ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IPriceChangeReasonRptViewDataAdapter.FillPage
        FillTable(dataSet.OrdersDetails, Columns, FromWhere, OrderBy, startRow, maxRows, QueryParameters(strCompanyName, dtStartOrderDate, dtEndOrderDate))
        Return 0
    End Function

    Public Function GetRecordCount(ByVal strCompanyName As String, ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date) As Integer
        Return CountRows(FromWhere, QueryParameters(strCompanyName, dtStartOrderDate, dtEndOrderDate))
    End Function

    ''' <summary>
    ''' As in CustomerSalesRptViewDataAdapter, the name loses its trailing spaces and is padded to
    ''' 50 characters with '%', so "Acme" matches any name containing it and an empty name matches
    ''' every company; both dates lose their milliseconds.
    ''' </summary>
    Private Shared Function QueryParameters(ByVal strCompanyName As String, ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date) As SqlParameter()
        Return New SqlParameter() { _
            New SqlParameter("@strCompanyName", StringUtil.PadRight(StringUtil.RTrim(strCompanyName), 50, "%")), _
            New SqlParameter("@dtStartOrderDate", DateTimeUtil.ResetMilliseconds(dtStartOrderDate)), _
            New SqlParameter("@dtEndOrderDate", DateTimeUtil.ResetMilliseconds(dtEndOrderDate))}
    End Function

End Class

''' <summary>
''' What callers reach on PriceChangeReasonRptViewDataAdapter through this interface: IDataAdapter
''' and the fill overloads the grids call.
''' </summary>
Public Interface IPriceChangeReasonRptViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As PriceChangeReasonRptViewDataSet, ByVal strCompanyName As String, ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date) As Integer
  Function FillPage(ByVal dataSet As PriceChangeReasonRptViewDataSet, ByVal strCompanyName As String, ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
#End Region
End Interface
