Imports System.Data.SqlClient

''' <summary>
''' Read-only adapter that fills DeliveryRptViewDataSet.DeliveryDetails with the rows that
''' DeliveryRptViewDataReader.Open returns for a driver's first and last name (each matched as a
''' part of the name), a car plate and a delivery date, in delivery priority order.
''' </summary>
Public Class DeliveryRptViewDataAdapter
    Inherits ReportViewDataAdapter
    Implements IDeliveryRptViewDataAdapter

    Public Sub New()
        MyBase.New(New SqlParameter("strDriverFirstName", SqlDbType.VarChar), New SqlParameter("strDriverLastName", SqlDbType.VarChar), New SqlParameter("strCarPlate", SqlDbType.VarChar), New SqlParameter("dtDeliveryDate", SqlDbType.DateTime))
    End Sub

    Public Overloads Overrides Function Fill(ByVal dataSet As DataSet) As Integer
        Dim p() As IDataParameter = GetFillParameters()
        Return Fill(CType(dataSet, DeliveryRptViewDataSet), p(0).Value, p(1).Value, p(2).Value, p(3).Value)
    End Function

    ''' <summary>
    ''' Fills every matching row. Always returns 0, not a row count.
    ''' </summary>
    Public Overloads Function Fill(ByVal dataSet As DeliveryRptViewDataSet, ByVal strDriverFirstName As String, ByVal strDriverLastName As String, ByVal strCarPlate As String, ByVal dtDeliveryDate As Date) As Integer Implements IDeliveryRptViewDataAdapter.Fill
        Return FillPage(dataSet, strDriverFirstName, strDriverLastName, strCarPlate, dtDeliveryDate, 0, -1)
    End Function

    ''' <summary>
    ''' Adds the matching rows from startRow on, at most maxRows of them (-1: all). The reader binds
    ''' the date without its time of day. Returns 0 regardless of how many rows were added.
    ''' </summary>
    Public Function FillPage(ByVal dataSet As DeliveryRptViewDataSet, ByVal strDriverFirstName As String, ByVal strDriverLastName As String, ByVal strCarPlate As String, ByVal dtDeliveryDate As Date, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IDeliveryRptViewDataAdapter.FillPage
        Dim deliveryReader As New DeliveryRptViewDataReader()
        Dim rows As IDataReader = deliveryReader.Open(strDriverFirstName, strDriverLastName, strCarPlate, dtDeliveryDate)
        Try
            CopyRows(rows, dataSet.DeliveryDetails, startRow, maxRows)
        Finally
            deliveryReader.Close()
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Counts the matching rows by reading through them, so paging callers can size their pages.
    ''' </summary>
    Public Function GetRecordCount(ByVal strDriverFirstName As String, ByVal strDriverLastName As String, ByVal strCarPlate As String, ByVal dtDeliveryDate As Date) As Integer
        Dim deliveryReader As New DeliveryRptViewDataReader()
        Dim rows As IDataReader = deliveryReader.Open(strDriverFirstName, strDriverLastName, strCarPlate, dtDeliveryDate)
        Try
            Dim count As Integer = 0
            While rows.Read()
                count = count + 1
            End While
            Return count
        Finally
            deliveryReader.Close()
        End Try
    End Function

End Class

''' <summary>
''' What callers reach on DeliveryRptViewDataAdapter through this interface: IDataAdapter and the
''' fill overloads the grids call.
''' </summary>
Public Interface IDeliveryRptViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DeliveryRptViewDataSet, ByVal strDriverFirstName As String, ByVal strDriverLastName As String, ByVal strCarPlate As String, ByVal dtDeliveryDate As Date) As Integer
  Function FillPage(ByVal dataSet As DeliveryRptViewDataSet, ByVal strDriverFirstName As String, ByVal strDriverLastName As String, ByVal strCarPlate As String, ByVal dtDeliveryDate As Date, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
#End Region
End Interface
