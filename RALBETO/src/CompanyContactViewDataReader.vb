' Runs the same filtered contact-and-company query as the adapter but returns an open IDataReader
' to the caller instead of filling a data set. Open rebuilds the data store on each call,
' releasing any earlier one. Dispose or Close shuts the reader, the connection and the store once,
' and later calls do nothing until Open runs again.
Imports System
Public Class CompanyContactViewDataReader
 Implements IDisposable

 Private scmdbuf As String
 Private sWhereString As String
 Private m_Disposed As Boolean
 Private dsDefault As Deklarit.Data.DataStore
 Private connDefault As Deklarit.Data.ReadWriteConnection
 Private cmCompanyContactSelect3 As Deklarit.Data.ReadWriteCommand
 Private CompanyContactSelect3 As IDataReader

 Public Sub New()
    MyBase.New()
End Sub

 Private Sub init_reader()
    ' A store left from an earlier Open is released first. If that state was already disposed,
    ' Dispose does nothing.
    If dsDefault IsNot Nothing Then Dispose()
    Initialize()
    dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)
    m_Disposed = False
End Sub

 Public Function Open( _
        ByVal strCompanyName As String _
        , ByVal strFirstName As String _
        , ByVal strLastName As String _
        , ByVal blnInactive As Boolean _
        ) As IDataReader

    init_reader()
    connDefault = dsDefault.GetReadWriteConnection

    scmdbuf = "SELECT T1.[CompanyID], T2.[CompanyName], T1.[CompanyContactID], T1.[CompanyContactFirstName], T1.[CompanyContactLastName], T1.[CompanyContactNo], T1.[CompanyFaxNo], T1.[CompanyEmail], T1.[CompanyContactInactive] FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])"

    ' Doubled quotes and % padding to 50 characters make each clause a contains test, as in the
    ' adapter. An empty filter matches any non-null value.
    scmdbuf = scmdbuf & " WHERE (T2.[CompanyName] like '%' + '" & _
            Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim( _
                Deklarit.Utils.StringUtil.StringReplace( _
                    strCompanyName, "'", "''")), 50, "%") & _
                    "' + '%')"
     scmdbuf = scmdbuf & " and (T1.[CompanyContactFirstName] like '%' + '" & _
            Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim( _
                Deklarit.Utils.StringUtil.StringReplace( _
                    strFirstName, "'", "''")), 50, "%") & _
                    "' + '%')"
     scmdbuf = scmdbuf & " and (T1.[CompanyContactLastName] like '%' + '" & _
            Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim( _
                Deklarit.Utils.StringUtil.StringReplace( _
                    strLastName, "'", "''")), 50, "%") & _
                    "' + '%')"
sWhereString = ""
    ' When blnInactive is False no clause is added, so active and inactive contacts are both
    ' returned.
    If blnInactive Then sWhereString = sWhereString & " and (T1.[CompanyContactInactive] = 1)"
    scmdbuf = scmdbuf & sWhereString

    scmdbuf = scmdbuf & ""
    cmCompanyContactSelect3 = connDefault.GetCommand(scmdbuf, False)
    cmCompanyContactSelect3.ErrorMask = Deklarit.Data.ErrorMask.ReturnEmptyDataSet
    ' CloseConnection makes closing this reader also close its connection. The caller owns the
    ' reader until it closes it or disposes this object.
    CompanyContactSelect3 = cmCompanyContactSelect3.ExecuteReader(CommandBehavior.CloseConnection)

    Return CompanyContactSelect3
End Function

 Public Sub Dispose() Implements IDisposable.Dispose
    If m_Disposed = False Then
    m_Disposed = True
    ' The nested Finally blocks make the connection close and the store disposal run even if
    ' closing the reader throws.
    Try
        If CompanyContactSelect3 IsNot Nothing Then CompanyContactSelect3.Close()
    Finally
        Try
            If connDefault IsNot Nothing Then connDefault.Close()
        Finally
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
    sWhereString = ""

End Sub
End Class
