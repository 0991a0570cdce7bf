Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Utils
Imports AppConfig


''' <summary>
''' Opens a forward-only reader over the same joined order lines as the adapter, for one order, or
''' for all orders when the ID is 0. The caller must Close or Dispose this object to release the
''' reader, the connection and the DataStore.
''' </summary>
Public Class DailyCallsOrderDetailsViewDataReader : Implements IDisposable

    Private scmdbuf As String
    Private sWhereString As String
    Private m_Disposed As Boolean
    Dim dsDefault As DataStore
    Dim connDefault As Deklarit.Data.ReadWriteConnection
    Dim cmOrdersDetailsSelect3 As Deklarit.Data.ReadWriteCommand
    Dim OrdersDetailsSelect3 As IDataReader

    ''' <summary>
    ''' Each Open builds a new DataStore, so nothing from an earlier Open is reused.
    ''' </summary>
    Private Sub init_reader()
        Dispose()
        Initialize()
		' Set up datastore
        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString) 
        ' Set disposed
        m_Disposed = False
    End Sub

    Public Function Open(ByVal intOrderID As Integer) As System.Data.IDataReader
        init_reader()

		' Uses a read-write connection with no transaction.
		connDefault = dsDefault.GetReadWriteConnection()
        scmdbuf = "SELECT T1.[OrderID], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductEANBarcode], T2.[ProductDescription], T2.[CyhperType], T3.[ProductType], T4.[ProductPackaging], T1.[OrderItemType], T1.[ItemUnitPrice], T1.[ItemQuantity], T1.[OrderItemWeight], T2.[ProductTypeID], T2.[ProductPackagingID], T1.[OrderItemWeightBased], T1.[OrderItemQuantity] FROM ((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [ProductType] T3 ON T3.[ProductTypeID] = T2.[ProductTypeID]) INNER JOIN [ProductPackaging] T4 ON T4.[ProductPackagingID] = T2.[ProductPackagingID])"
		sWhereString = ""
		' As in the adapter, an ID of 0 leaves the query unfiltered.
		If intOrderID <> 0 Then
			If "".TrimEnd(CType(" ", Char())) <> sWhereString.TrimEnd(CType(" ", Char())) Then
				sWhereString = sWhereString + " and (T1.[OrderID] = " + intOrderID.ToString(System.Globalization.CultureInfo.InvariantCulture) + ")"
			Else
				sWhereString = sWhereString + "T1.[OrderID] = " + intOrderID.ToString(System.Globalization.CultureInfo.InvariantCulture)
			End If
		End If
		If "".TrimEnd(CType(" ", Char())) <> sWhereString.TrimEnd(CType(" ", Char())) Then
			scmdbuf = scmdbuf + " WHERE " + sWhereString
		End If
		scmdbuf = scmdbuf + ""

		cmOrdersDetailsSelect3 = connDefault.GetCommand(scmdbuf, False)
		cmOrdersDetailsSelect3.ErrorMask = Deklarit.Data.ErrorMask.NoRowsUpdated
		' CommandBehavior.CloseConnection makes closing the returned reader also close its
		' connection.
		OrdersDetailsSelect3 = cmOrdersDetailsSelect3.ExecuteReader(CommandBehavior.CloseConnection)

		Return OrdersDetailsSelect3
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The flag makes repeated calls do nothing.
        If Not m_Disposed Then
            ' Set disposed
            m_Disposed = True
            ' The nested Finally blocks still close the connection and dispose the DataStore if
            ' closing the reader throws.
            Try
				' Close reader
				If OrdersDetailsSelect3 IsNot Nothing Then OrdersDetailsSelect3.Close()
			Finally
				Try
					' Close connection
					If connDefault IsNot Nothing Then connDefault.Close()
				Finally
                    ' Clean up
                    Cleanup()
				End Try
			End Try
		End If
	End Sub

	''' <summary>
	''' Does the same as Dispose.
	''' </summary>
	Public Sub Close()
		Dispose()
	End Sub

	Protected Sub Cleanup()
		If Me.dsDefault IsNot Nothing Then Me.dsDefault.Dispose()
	End Sub

	Private Sub Initialize()
		m_Disposed = False

		scmdbuf = ""
		sWhereString = ""
	End Sub
End Class
