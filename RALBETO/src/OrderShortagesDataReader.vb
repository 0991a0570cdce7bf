Option Strict Off
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports Deklarit.Data
Imports Deklarit.Utils
Imports System.Data.SqlClient

''' <summary>
''' Builds a shortage query from the date range and optional filters, runs it and returns the live
''' reader. The connection opened by Open stays tied to that reader, and Dispose or Close releases
''' the reader, the connection and the data store in that order, skipping any that Open never set.
''' </summary>
Public Class OrderShortagesDataReader
   Implements IDisposable

   Private scmdbuf As String

   Private GXt_char3 As String

   Private GXt_char4 As String

   Private sWhereString As String


   Private m_Disposed As Boolean
   Private dsDefault As DataStore
   Private connDefault As ReadWriteConnection
   'Declare Command
   Private cmOrdersDetailsSelect3 As ReadWriteCommand
   'Declare Output Variables
   Private OrdersDetailsSelect3 As IDataReader

   Private Sub init_reader()
      Initialize()
      dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
      m_Disposed = False
   End Sub

   Public Function Open(ByVal dteStartDate As Date, ByVal dteEndDate As Date, _
                   ByVal lngCompanyID As Integer, ByVal strOrderNo As String) As IDataReader
      If OrdersDetailsSelect3 IsNot Nothing AndAlso Not m_Disposed Then
         Close()
      End If
      init_reader()
      connDefault = dsDefault.GetReadWriteConnection()

      scmdbuf = "SELECT T1.[OrderID], T3.[CompanyID], T4.[CompanyName], T4.[CompanyTruckRunNo], T3.[OrderedDate], T3.[OrderNo], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ItemQuantity], T1.[OrderItemQuantity], T1.[OrderItemType], T3.[OrderCheckoutDate] FROM ((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T4 ON T4.[CompanyID] = T3.[CompanyID])"

      ' Dates at or before 1753-01-01, such as an unset Date, are replaced by that day, the
      ' earliest SQL Server datetime, so the bound becomes open; other dates are passed as text
      ' that style 120 reads as yyyy-mm-dd hh:mi:ss.
      scmdbuf = scmdbuf & " WHERE (T3.[OrderCheckoutDate] >= " & IIf(dteStartDate > DateTimeUtil.YMDToD(1753, 1, 1), "convert( DATETIME,'" & DateTimeUtil.TToC(dteStartDate, 10, 8, 0, 0) & "',120)", "convert( DATETIME, '17530101', 112 )") & " and T3.[OrderCheckoutDate] <= " & IIf(dteEndDate > DateTimeUtil.YMDToD(1753, 1, 1), "convert( DATETIME,'" & DateTimeUtil.TToC(dteEndDate, 10, 8, 0, 0) & "',120)", "convert( DATETIME, '17530101', 112 )") & ")"

      ' Lines where ItemQuantity equals or is below OrderItemQuantity are dropped.
      scmdbuf = scmdbuf & " and (T1.[ItemQuantity] > T1.[OrderItemQuantity])"


      sWhereString = ""
      ' A company ID of zero means no company filter.
      If Not (lngCompanyID = 0) Then
         sWhereString = sWhereString & " and (T3.[CompanyID] = " & StringUtil.Str(lngCompanyID, 5, 0) & ")"
      End If
      ' An empty order number means no order filter; strOrderNo must not be Nothing, as its Length
      ' is read.
      If Not (strOrderNo.Length = 0) Then
         ' Single quotes are doubled, so O'B becomes O''B inside the literal, and trailing spaces
         ' are trimmed.
         sWhereString = sWhereString & " and (T3.[OrderNo] = '" & StringUtil.RTrim(StringUtil.StringReplace(strOrderNo, "'", "''")) & "')"
      End If
      scmdbuf = scmdbuf & sWhereString


      scmdbuf = scmdbuf & ""

      'cmOrdersDetailsSelect3
      cmOrdersDetailsSelect3 = connDefault.GetCommand(scmdbuf, False)
      cmOrdersDetailsSelect3.ErrorMask = ErrorMask.ThrowOnItemUnsucessful
      ' CloseConnection makes closing the returned reader also close the connection.
      OrdersDetailsSelect3 = cmOrdersDetailsSelect3.ExecuteReader(CommandBehavior.CloseConnection)
      Return OrdersDetailsSelect3
   End Function


   Public Sub Dispose() Implements IDisposable.Dispose
      ' The flag makes repeated Close or Dispose calls do nothing.
      If Not m_Disposed Then
         m_Disposed = True
         ' The nested Finally blocks still close the connection and dispose the data store when an
         ' earlier close throws.
         Try
            If OrdersDetailsSelect3 IsNot Nothing Then OrdersDetailsSelect3.Close()
         Finally
            Try
               If connDefault IsNot Nothing Then connDefault.Close()
            Finally
               'Dispose all resources
               Cleanup()
            End Try
         End Try
      End If
   End Sub


   Public Sub Close()
      Dispose()
   End Sub


   Protected Sub Cleanup()
      If dsDefault IsNot Nothing Then dsDefault.Dispose()
   End Sub

   Private Sub Initialize()
      m_Disposed = False
      scmdbuf = ""
      GXt_char3 = ""
      GXt_char4 = ""
      sWhereString = ""
   End Sub


End Class 'OrderShortagesDataReader
