Option Explicit On
Imports Deklarit.Data
Imports Deklarit.Utils

''' <summary>
''' Owns one query at a time: Open builds and runs it, and the caller must later call Dispose or
''' Close so that the reader, connection and data store are released.
''' </summary>
Public Class ProductViewDataReader
    Implements IDisposable

    ''' <summary>
    ''' scmdbuf holds the SQL text as it is built; sWhereString collects the optional filters that
    ''' are appended after the fixed status filter.
    ''' </summary>
    Private scmdbuf As String, sWhereString As String
    Private m_Disposed As Boolean

    Private dsDefault As DataStore  'Database DL
    Private connDefault As ReadWriteConnection 'Database Connection DL
    Private cmProductSelect3 As ReadWriteCommand 'Database Command DL
    ''' <summary>
    ''' The reader handed back by Open. It is kept here so that Dispose can close it.
    ''' </summary>
    Private ProductSelect3 As IDataReader 'Cursor

    ''' <summary>
    ''' Runs on every Open. It resets m_Disposed and creates a fresh DataStore, so an instance can
    ''' be opened again after it has been disposed.
    ''' </summary>
    Private Sub init_reader()
        If dsDefault IsNot Nothing Then Dispose()
        Initialize()
        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
        m_Disposed = False

    End Sub

    Public Function Open(ByVal strProductPLUCode As String, ByVal lngProductEANBarcode As Long, ByVal strProductDescription As String, ByVal strProductAccountingCode As String, ByVal blnInactive As Boolean, ByVal intProductType As Integer) As IDataReader
        init_reader()
        connDefault = dsDefault.GetReadWriteConnection()
        ' The LEFT joins keep products with no company type, area or group, leaving those
        ' descriptions null. The INNER joins drop products whose type or packaging row is missing.
        scmdbuf = "SELECT T1.[ProductID], T1.[ProductPLUCode], T1.[ProductEANBarcode], T1.[ProductAccountingCode], T1.[ProductDescription], T2.[CompanyTypeDesc], T5.[ProductType], T3.[ProductAreaDescription], T4.[ProductGroupDescription], T1.[CyhperType], T1.[ProductTypeID], T1.[ProductPackagingID], T6.[ProductPackaging], T1.[ProductPrice], T1.[ProductWeightBased], T1.[ProductInactive], T1.[CompanyTypeID], T1.[ProductAreaID], T1.[ProductGroupID] FROM ((((([Product] T1 LEFT JOIN [CompanyType] T2 ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [ProductArea] T3 ON T3.[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [ProductGroup] T4 ON T4.[ProductGroupID] = T1.[ProductGroupID]) INNER JOIN [ProductType] T5 ON T5.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T6 ON T6.[ProductPackagingID] = T1.[ProductPackagingID])"
        ' The status filter is always applied: True returns only inactive products and False only
        ' active ones.
        scmdbuf = scmdbuf & " WHERE (T1.[ProductInactive] = " & IIf(blnInactive, "1", "0") & ")"
        sWhereString = ""
        If strProductPLUCode.Length <> 0 Then
            ' Single quotes are doubled and trailing spaces trimmed. The value is then padded with
            ' '%' to 16 characters and wrapped in '%' on both sides, so "AB" becomes "AB" followed
            ' by 14 '%' and matches any PLU code containing AB.
            sWhereString = sWhereString & " and (T1.[ProductPLUCode] like '%' + '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strProductPLUCode, "'", "''")), 16, "%") & "' + '%')"
        End If
        ' A barcode or product type of zero means that filter is skipped.
        If lngProductEANBarcode <> 0 Then
            sWhereString = sWhereString & " and (T1.[ProductEANBarcode] = " & StringUtil.Str(lngProductEANBarcode, 12, 0) & ")"
        End If
        If strProductDescription.Length <> 0 Then
            sWhereString = sWhereString & " and (T1.[ProductDescription] like '%' + '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strProductDescription, "'", "''")), 500, "%") & "' + '%')"
        End If
        If strProductAccountingCode.Length <> 0 Then
            ' There is no leading '%' here, so this is a prefix match: "12" padded to 20
            ' characters matches codes that begin with 12.
            sWhereString = sWhereString & " and (T1.[ProductAccountingCode] like '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strProductAccountingCode, "'", "''")), 20, "%") & "')"
        End If
        If intProductType <> 0 Then
            sWhereString = sWhereString & " and (T1.[ProductTypeID] = " & StringUtil.Str(intProductType, 5, 0) & ")"
        End If
        scmdbuf = scmdbuf & sWhereString
        scmdbuf = scmdbuf & ""
        cmProductSelect3 = connDefault.GetCommand(scmdbuf, False)
        cmProductSelect3.ErrorMask = ErrorMask.Data
        ' CloseConnection asks the reader to close the connection when the reader itself is
        ' closed.
        ProductSelect3 = cmProductSelect3.ExecuteReader(CommandBehavior.CloseConnection)
        Return ProductSelect3
    End Function

    ' IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
        ' m_Disposed is set before any cleanup, so a second call does nothing. The nested Finally
        ' blocks still close the connection and dispose the store if an earlier step throws.
        If Not Me.m_Disposed Then
            m_Disposed = True
            Try
                If ProductSelect3 IsNot Nothing Then ProductSelect3.Close()
            Finally
                Try
                    If connDefault IsNot Nothing Then connDefault.Close()
                Finally
                    If dsDefault IsNot Nothing Then Cleanup()
                End Try
            End Try
        End If
    End Sub

    Public Sub Close()
        Dispose()
    End Sub

    Protected Sub Cleanup()
        dsDefault.Dispose()

    End Sub

    Private Sub Initialize()
        m_Disposed = False
        scmdbuf = ""
        sWhereString = ""
    End Sub
End Class
