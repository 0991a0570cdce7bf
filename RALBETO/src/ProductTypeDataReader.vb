Imports Deklarit.Data
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient


''' <summary>
''' Hands out forward-only readers over the ProductType table; each Open call leaves the reader, its
''' command, connection and store in fields, and Dispose or Close releases them.
''' </summary>
Public Class ProductTypeDataReader
Implements IDisposable
#Region " member variables "
    Private m_Disposed As Boolean
    ''' <summary>
    ''' Recreated by every Open call from the configured connection string; Cleanup disposes it
    ''' last.
    ''' </summary>
    Private dsDefault As DataStore
    ''' <summary>
    ''' Kept so Dispose can close the connection even if the reader was not closed first.
    ''' </summary>
    Private connDefault As ReadWriteConnection
	Private cmProductTypeSelect5 As ReadWriteCommand
	''' <summary>
	''' The reader is returned to the caller and is also held here, so closing this object closes
	''' the caller's reader.
	''' </summary>
	Private ProductTypeSelect5 As IDataReader
#End Region
#Region " Constructors "
    ' -----------------------------------------------------------------------
    ' Constructors
    ' -----------------------------------------------------------------------
#Region " Init Reader "
    ' -----------------------------------------------------------------------
    ' InitReader
    ' -----------------------------------------------------------------------
    ' Description: Instantiate a new DataStore.  Also initializes class
    '              variables from Initialize().
    ' -----------------------------------------------------------------------
    Private Sub init_reader() 
        If Not m_Disposed AndAlso ProductTypeSelect5 IsNot Nothing Then Dispose()
        ' Resets the disposed flag so that Dispose does its work again after another Open.
        Initialize()
        dsDefault = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
        m_Disposed = False
    End Sub
#End Region
#End Region
#Region " Properties "
#End Region
#Region " Methods - Generated "
    ' -----------------------------------------------------------------------
    ' Methods
    ' -----------------------------------------------------------------------
#Region " Open "
    ' -----------------------------------------------------------------------
    ' Open
    ' -----------------------------------------------------------------------
    ' Description: Opens a DataReader based on the specified select 
    '              statement.  
    ' -----------------------------------------------------------------------
    Public Function Open() As IDataReader 
		init_reader()

		connDefault = dsDefault.GetReadWriteConnection()

		cmProductTypeSelect5 = connDefault.GetCommand("SELECT [ProductTypeID], [ProductType] FROM [ProductType] ORDER BY [ProductTypeID] ", False)
	
		' CloseConnection makes closing the reader close its connection too, so a caller that only
		' closes the reader still frees the connection.
		ProductTypeSelect5 = cmProductTypeSelect5.ExecuteReader(CommandBehavior.CloseConnection)

		' The caller reads rows in ProductTypeID order and should call Close or Dispose on this
		' object when finished.
		Return ProductTypeSelect5
	End Function
#End Region
#Region " OpenByProductTypeID "
    ' -----------------------------------------------------------------------
    ' OpenByProductTypeID
    ' -----------------------------------------------------------------------
    ' Description: Opens a DataReader based on the specified select
    '              statement.  Accepts parameters
    '              corresponding to the statement's parameters. This is
    '              arguably a misconstruction because it deals with individual 
    '			    argument data types.  Therefore, an alternative is "Filler"
    '              which accepts the object and uses the data type of the object
    '              to fill the DataReader.
    ' -----------------------------------------------------------------------
	Public Function OpenByProductTypeID(ByVal productTypeID As Int32) As IDataReader
		init_reader()

		connDefault = dsDefault.GetReadWriteConnection()

		' The ID is passed as a parameter instead of being built into the text; for productTypeID
		' = 3 only rows whose ProductTypeID equals 3 come back.
		cmProductTypeSelect5 = connDefault.GetCommand("SELECT [ProductTypeID], [ProductType] FROM [ProductType] WHERE [ProductTypeID] = @ProductTypeID ORDER BY [ProductTypeID] ", False)

		' Adds the Int parameter only when the command has none, so a command that already has one
		' does not get a second.
		If (cmProductTypeSelect5.IDbCommand.Parameters.Count = 0) Then cmProductTypeSelect5.IDbCommand.Parameters.Add(New SqlParameter("@ProductTypeID", SqlDbType.Int))
		' Index 0 is the single @ProductTypeID parameter that was added or already present above.
		cmProductTypeSelect5.SetParameter(0, productTypeID)
		ProductTypeSelect5 = cmProductTypeSelect5.ExecuteReader(CommandBehavior.CloseConnection)
		Return ProductTypeSelect5
    End Function
#End Region
#Region " Dispose "
    ' ----------------------------------------------------------------------
    ' Dispose
    ' ----------------------------------------------------------------------
    ' Description: Disposes of all class members.  Part of the IDisposable
    '              interface.
    ' ----------------------------------------------------------------------
    Public Sub Dispose() Implements IDisposable.Dispose 
        If Not m_Disposed Then
			' Set before any cleanup, so a second Dispose or Close does nothing even if this one
			' throws part way.
			m_Disposed = True
           ' Close any readers
            Try
		        ' Closes the reader first; because of CloseConnection, this also closes its
		        ' connection.
		        If ProductTypeSelect5 IsNot Nothing Then ProductTypeSelect5.Close()
            Finally
				' Nested Try/Finally blocks make the connection close and the store disposal run
				' even when an earlier step throws.
				Try
					If connDefault IsNot Nothing Then connDefault.Close()
				Finally
				    Cleanup()
				End Try
			End Try
		End If
    End Sub
#End Region
#Region " Cleanup "
    ' ----------------------------------------------------------------------
    ' Cleanup
    ' ----------------------------------------------------------------------
    ' Description: Disposes of all class members.  Called by Dispose.
    ' ----------------------------------------------------------------------
    Protected Sub Cleanup() 
	    ' Called only from Dispose, after the reader and connection are closed.
	    If dsDefault IsNot Nothing Then dsDefault.Dispose()
    End Sub
#End Region
#Region " Close "
    ' -----------------------------------------------------------------------
    ' Close
    ' ----------------------------------------------------------------------- 
    ' Description: Calls Dispose.  Used to emulate VB6's "Close" method.
    ' ----------------------------------------------------------------------- 
    Public Sub Close() 
        ' Close and Dispose do the same work, so calling either one, or both, releases everything
        ' once.
        Dispose()
    End Sub
#End Region
#Region " Initialize "
    ' ----------------------------------------------------------------------
    ' Initialize
    ' ----------------------------------------------------------------------
    ' Description: Initialize all member variables, etc.
    ' ----------------------------------------------------------------------
    Private Sub Initialize()
        m_Disposed = False
    End Sub
#End Region
#End Region
End Class
