Imports Deklarit.Data
Imports Deklarit.Utils
''' <summary>
''' Runs one filtered query over company records and returns a live data reader of company rows,
''' with their suburb, state and type descriptions. Open must be called first, because it creates
''' the data store, connection and command. Dispose, or Close, later releases them in order: reader,
''' then connection, then data store. The caller reads rows from the returned reader while this
''' object still owns those resources.
''' </summary>
Public Class CompanyViewDataReader
    Implements IDisposable
    Dim scmdbuf As String
    Dim sWhereString As String
    Dim m_Disposed As Boolean
    Dim dsDefault As DataStore
    Dim connDefault As ReadWriteConnection
    Dim cmCompanySelect3 As ReadWriteCommand
    Dim CompanySelect3 As IDataReader
    ''' <summary>
    ''' Each call builds a fresh DataStore from the configured connection string, so every Open
    ''' works on its own store.
    ''' </summary>
    Private Sub init_reader()
        Initialize()

        Dim datahandler As New SqlServerHandler
        dsDefault = New DataStore(datahandler, Configuration.ConnectionString)

        m_Disposed = False
    End Sub
    Public Function Open(ByVal strCompanyName As String, ByVal intTruckRunNo As Int16, ByVal intDeliveryPriority As Int16, ByVal blnInactive As Boolean) As IDataReader

        If Not m_Disposed AndAlso dsDefault IsNot Nothing Then
            Dispose()
        End If
        CompanySelect3 = Nothing
        connDefault = Nothing
        init_reader()

        connDefault = dsDefault.GetReadWriteConnection
        ' Suburb and State use inner joins, so a company without matching rows there is left out;
        ' CompanyType is a left join, so a company without a type still appears with an empty type
        ' description.
        scmdbuf = "SELECT T1.[CompanyID], T1.[CompanyCode], T1.[CompanyName], T1.[CompanyTel], T3.[CompanyTypeDesc], T1.[CompanyAddress], T2.[SuburbName], T4.[StateName], T2.[SuburbPostcode], T1.[CompanyWebsite], T1.[CompanyPricingLevel], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyInactive], T1.[SuburbID], T1.[CompanyTypeID], T1.[StateID] FROM ((([Company] T1 INNER JOIN [Suburb] T2 ON T2.[SuburbID] = T1.[SuburbID]) LEFT JOIN [CompanyType] T3 ON T3.[CompanyTypeID] = T1.[CompanyTypeID]) INNER JOIN [State] T4 ON T4.[StateID] = T1.[StateID])"
        ' The status filter is always applied, so active and inactive companies are never listed
        ' together.
        scmdbuf &= " WHERE (T1.[CompanyInactive] = " & IIf(blnInactive, "1", "0") & ")"

        sWhereString = ""
        ' An empty name, or a zero run or priority, skips that filter. The name is right-trimmed,
        ' padded to 50 characters with %, and has single quotes doubled before it goes into the
        ' LIKE pattern.
        If strCompanyName.Length <> 0 Then
            sWhereString &= " and (T1.[CompanyName] like '%' + '" & StringUtil.StringReplace(StringUtil.PadRight(StringUtil.RTrim(strCompanyName), 50, "%"), Chr(39), "''") & "' + '%')"
        End If
        If intTruckRunNo <> 0 Then
            sWhereString &= " and (T1.[CompanyTruckRunNo] = " & StringUtil.Str(intTruckRunNo, 2, 0) & ")"
        End If
        If intDeliveryPriority <> 0 Then
            sWhereString &= " and (T1.[CompanyDeliveryPriority] = " & StringUtil.Str(intDeliveryPriority, 4, 0) & ")"
        End If
        scmdbuf &= sWhereString

        scmdbuf &= ""

        cmCompanySelect3 = connDefault.GetCommand(scmdbuf, False)

        cmCompanySelect3.ErrorMask = ErrorMask.Record_Changed

        ' CloseConnection makes closing the reader also close the connection.
        CompanySelect3 = cmCompanySelect3.ExecuteReader(CommandBehavior.CloseConnection)
        Return CompanySelect3
    End Function
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The flag makes repeat calls do nothing; the nested Finally blocks still close the
        ' connection and dispose the store if an earlier step throws.
        If Not m_Disposed Then
            m_Disposed = True
            Try
                If CompanySelect3 IsNot Nothing Then
                    CompanySelect3.Close()
                End If
            Finally
                Try
                    If connDefault IsNot Nothing Then
                        connDefault.Close()
                    End If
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
        If dsDefault IsNot Nothing Then
            dsDefault.Dispose()
        End If
    End Sub

    Private Sub Initialize()
        m_Disposed = False
        scmdbuf = ""
        sWhereString = ""
    End Sub
End Class
