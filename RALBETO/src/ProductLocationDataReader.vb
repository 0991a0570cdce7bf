Imports System
Imports System.Data
Imports Deklarit.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

''' <summary>
''' Each Open call builds a fresh DataStore, takes a connection from it and returns one reader that
''' this object keeps. The caller reads it and then calls Close or Dispose, which releases the
''' reader, the connection and the DataStore in that order.
''' </summary>
Public Class ProductLocationDataReader : Implements IDisposable

	#Region " Class Member Declarations "
	Private m_Disposed As Boolean
	Private dsDefault As DataStore
	Private connDefault As ReadWriteConnection
	Private cmProductLocationSelect5 As ReadWriteCommand
	Private ProductLocationSelect5 As IDataReader
	#End Region

	Private Sub init_reader()
		Dispose()
		Initialize()
		dsDefault = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
		m_Disposed = false
	End Sub

	' The purpose of this is to open all readers at once. When using multiple readers, 
	' it is important to open them all in a single unit of transaction. If each reader 
	' is not opened in a different connection, a deadlock will occur if one tries to 
	' update the table being read by an open reader.

	Public Function Open() As IDataReader
		init_reader()
		connDefault = dsDefault.GetReadWriteConnection()
		cmProductLocationSelect5 = connDefault.GetCommand("SELECT [ProductLocationID], [ProductLocationDescription], [ProductLocationActive] FROM [ProductLocation] ORDER BY [ProductLocationID] ", False)
		' CloseConnection ties the connection's lifetime to the reader, so closing the returned
		' reader also closes the connection.
		ProductLocationSelect5 = cmProductLocationSelect5.ExecuteReader(CommandBehavior.CloseConnection)
		return ProductLocationSelect5
	End Function
	

	' The purpose of this is to open a reader and retrieve a particular row using the passed parameters
	Public Function OpenByProductLocationID(ByVal productLocationID As Int32) As IDataReader
		init_reader()
		connDefault = dsDefault.GetReadWriteConnection()
		cmProductLocationSelect5 = connDefault.GetCommand("SELECT [ProductLocationID], [ProductLocationDescription], [ProductLocationActive] FROM [ProductLocation] WHERE [ProductLocationID] = @ProductLocationID ORDER BY [ProductLocationID] ", False)
		' The parameter is added only when the command has none, so a command that already carries
		' it does not get a duplicate @ProductLocationID.
		If ( cmProductLocationSelect5.IDbCommand.Parameters.Count = 0 ) Then
			cmProductLocationSelect5.IDbCommand.Parameters.Add ( New SqlParameter("@ProductLocationID", SqlDbType.Int ) )
		End If
		' Index 0 is the single @ProductLocationID parameter; an ID with no matching row gives a
		' reader with no rows rather than an error.
		cmProductLocationSelect5.SetParameter(0, productLocationID)
		ProductLocationSelect5 = cmProductLocationSelect5.ExecuteReader(CommandBehavior.CloseConnection)
		return ProductLocationSelect5
	End Function
	

	' The purpose of this is to close all readers
	Public Sub Dispose() Implements IDisposable.Dispose
		if not m_Disposed then
			m_Disposed = true
			Try
				' The nested Finally blocks make the connection close and the DataStore disposal
				' run even when closing the reader throws.
				If ProductLocationSelect5 IsNot Nothing Then ProductLocationSelect5.Close()
			Finally
				Try
					If connDefault IsNot Nothing Then connDefault.Close()
				Finally
					Cleanup()
				End Try
			End Try
		End if
	End Sub

	' The purpose of this is to close all readers
	Public Sub Close()
		Dispose()
	End Sub
 
	protected Sub Cleanup()
		If dsDefault IsNot Nothing Then dsDefault.Dispose()
	End Sub

	Private Sub Initialize()
		m_Disposed = false
	End Sub 
End Class
