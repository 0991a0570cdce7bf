Imports Deklarit.Data
Imports Deklarit.Utils

''' <summary>
''' Returns a plain forward-only reader over the same exception and product join as the adapter; the
''' caller must Close or Dispose this object to release the reader, the connection and the data
''' store.
''' </summary>
Public Class CompanyExceptionsDataReader : implements System.IDisposable

#region "Variables"

	private scmdbuf as string
	private sWhereString as string
	private m_Disposed As Boolean
	private dsDefault As DataStore
	private connDefault As ReadWriteConnection
	Private cmProductExceptionSelect3 As ReadWriteCommand
	Private ProductExceptionSelect3 As IDataReader
#End region

#region "Dispose"
	''' <summary>
	''' Each Open builds a new data store, so one instance supports one open reader at a time.
	''' </summary>
	Private Sub init_reader()
		If Not Me.dsDefault Is Nothing Then Dispose()
		Initialize()
		dsDefault = New datastore(new sqlserverhandler(), Configuration.ConnectionString)
		m_Disposed = False
	End Sub

	''' <summary>
	''' A product id of 0 returns every exception of the company; CloseConnection ties the
	''' connection's lifetime to the returned reader, which this object still owns and closes in
	''' Dispose.
	''' </summary>
	Public Function Open(ByVal lngCompanyID as Int32, ByVal lngProductID as Int32) As IDataReader
		init_reader
		Me.connDefault = dsDefault.GetReadWriteConnection
		Me.scmdbuf = "SELECT T1.[CompanyID], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ExceptionPrice], T1.[ExceptionStartDate], T1.[ExceptionEndDate], T1.[ExceptionDateRequired], T1.[ExceptionActive] FROM ([ProductException] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID])"
		scmdbuf = scmdbuf + " WHERE (T1.[CompanyID] = " + StringUtil.Str(lngCompanyID,5,0) + ")"
		sWhereString = ""
		if not (lngProductID=0) then		
			sWhereString = sWhereString + " and (T1.[ProductID] = " + StringUtil.Str(lngProductID,5,0) + ")"
		end if
		scmdbuf = scmdbuf + sWhereString
		scmdbuf = scmdbuf + ""
		Me.cmProductExceptionSelect3 = Me.connDefault.GetCommand(scmdbuf, False)
		Me.cmProductExceptionSelect3.ErrorMask = DataStore.ERRORS_NONE
		Me.ProductExceptionSelect3 = Me.cmProductExceptionSelect3.ExecuteReader(CommandBehavior.CloseConnection)
		Return Me.ProductExceptionSelect3
	End Function

	''' <summary>
	''' The m_Disposed flag makes repeated calls do nothing, and the nested Finally blocks still
	''' close the connection and dispose the data store if an earlier close throws.
	''' </summary>
	Public Sub Dispose() Implements System.IDisposable.Dispose
		If (Not Me.m_Disposed) Then
  			Me.m_Disposed = True
  			Try
				If Not Me.ProductExceptionSelect3 Is Nothing Then Me.ProductExceptionSelect3.Close()
			Finally
				Try
					If Not Me.connDefault Is Nothing Then Me.connDefault.Close()
				Finally
					If Not Me.dsDefault Is Nothing Then Cleanup
				end try
			End Try
	  	End If
	End Sub

	''' <summary>
	''' Close is a synonym for Dispose.
	''' </summary>
	Public Sub Close()
		Dispose()
	End Sub

	Protected sub Cleanup()
		Me.dsDefault.Dispose
	End Sub

	Private Sub Initialize()
		Me.m_Disposed = False
    	Me.scmdbuf = ""
    	Me.sWhereString = ""
	End Sub

#end region

End Class
