' Opens a forward-only reader over the same employee and position join and filter that
' EmployeeViewDataAdapter uses, for callers that stream rows instead of filling a dataset. Open
' recreates the data store on each call and returns the reader; Dispose or Close releases the
' reader, the connection and the store.
Imports System.Data
Imports Deklarit.Data
Imports Deklarit.Utils


Public Class EmployeeViewDataReader
Implements IDisposable

Private scmdbuf As String
Private sWhereString As String
Private m_Disposed As Boolean
Private dsDefault As DataStore
Private connDefault As ReadWriteConnection
Private cmEmployeeSelect3 As ReadWriteCommand
Private EmployeeSelect3 As IDataReader

Private Sub init_reader()
' Reopening first releases the previous reader, connection and store.
If Not dsDefault Is Nothing Then Dispose()

Initialize()
dsDefault = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
' Resets the flag after the Dispose above set it to True.
m_Disposed = False
End Sub


Public Function Open(ByVal strFirstName As String, _
ByVal strLastName As String, ByVal strEmployeePosition As String, _
ByVal blnInactive As Boolean, ByVal blnMaster As Boolean) As IDataReader

init_reader()
connDefault = dsDefault.GetReadWriteConnection()
scmdbuf = "SELECT T1.[EmployeeID], T1.[EmployeeFirstName], T1.[EmployeeLastName], T1.[EmployeePhone], T1.[EmployeePositionID], T2.[EmployeePosition], T1.[EmployeeNote], T1.[EmployeeInactive], T1.[EmployeeDomainUser], T1.[EmployeeMaster] FROM ([Employee] T1 INNER JOIN [EmployeePosition] T2 ON T2.[EmployeePositionID] = T1.[EmployeePositionID])"
' Uses the same quote doubling and % padding as the adapter's filter.
scmdbuf = scmdbuf + " WHERE (T1.[EmployeeFirstName] like '%' + '" + StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strFirstName, "'", "''")),50,"%") + "' + '%')"
scmdbuf = scmdbuf + " and (T1.[EmployeeLastName] like '%' + '" + StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strLastName, "'", "''")),50,"%") + "' + '%')"
scmdbuf = scmdbuf + " and (T2.[EmployeePosition] like '%' + '" + StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strEmployeePosition, "'", "''")),50,"%") + "' + '%')"
sWhereString = ""
If  blnInactive Then
    sWhereString = sWhereString & " and (T1.[EmployeeInactive] = 1)"
End If
If  blnMaster Then
    sWhereString = sWhereString & " and (T1.[EmployeeMaster] = 1)"
End If
scmdbuf = scmdbuf + sWhereString
scmdbuf = scmdbuf & ""
cmEmployeeSelect3 = connDefault.GetCommand(scmdbuf, False)
cmEmployeeSelect3.ErrorMask = ErrorMask.InvalidOperation
' CloseConnection makes closing the returned reader also close its connection.
EmployeeSelect3 = cmEmployeeSelect3.ExecuteReader(CommandBehavior.CloseConnection)
Return EmployeeSelect3

End Function


Sub Dispose() Implements IDisposable.Dispose

' The guard makes repeated calls harmless, and the nested Finally blocks still release the
' connection and store if closing the reader throws.
If Not m_Disposed Then
    m_Disposed = True
    Try
        If Not EmployeeSelect3 Is Nothing Then EmployeeSelect3.Close()
    Finally
        Try
            If Not connDefault Is Nothing Then connDefault.Close()
        Finally
           If Not dsDefault Is Nothing Then Cleanup()
        End Try
    End Try
End If
End Sub


Sub Close()
    Dispose()
End Sub


Protected Overloads Sub Cleanup()
    dsDefault.Dispose()
End Sub


Private Sub Initialize()
m_Disposed = False
scmdbuf = ""
sWhereString = ""
End Sub

End Class
