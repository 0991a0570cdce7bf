Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports Deklarit.Utils


''' <summary>
''' Opens a forward-only reader over the same joined query and filters as the adapter, with no
''' paging. It holds the data store, connection and reader until Dispose or Close.
''' </summary>
Public Class ProductSearchView2DataReader
    Implements System.IDisposable

#Region "Member Variables"

    Private scmdbuf As String

    Private sWhereString As String

    ''' <summary>
    ''' Guards Dispose so a second call does nothing.
    ''' </summary>
    Private m_Disposed As Boolean

    Private dsDefault As Deklarit.Data.DataStore

    Private connDefault As Deklarit.Data.ReadWriteConnection

    Private cmProductSelect3 As Deklarit.Data.ReadWriteCommand
    Private ProductSelect3 As System.Data.IDataReader

#End Region

    ''' <summary>
    ''' Creates a new data store for each Open and clears the disposed flag.
    ''' </summary>
    Private Sub init_reader()
        Dispose()
        Initialize()
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
        m_Disposed = False
    End Sub

    ''' <summary>
    ''' Arguments follow the adapter's filter rules: strings must not be Nothing, an empty
    ''' string or zero barcode means no filter, and the inactive flag is always applied. Uses a
    ''' read-write connection and ignores any thread transaction.
    ''' </summary>
    Public Function Open(ByVal strProductPLUCode As String, ByVal strProductDescription As String, ByVal lngProductEANBarcode As Long, ByVal strProductAccountingCode As String, ByVal blnInactive As Boolean) As System.Data.IDataReader

        init_reader()

        connDefault = dsDefault.GetReadWriteConnection()

        scmdbuf = "SELECT T1.[ProductID], T1.[ProductPLUCode], T1.[ProductEANBarcode], T1.[ProductAccountingCode], T1.[ProductDescription], T2.[ProductType], T3.[ProductPackaging], T1.[ProductWeightBased], T1.[ProductPrice], T1.[ProductTypeID], T1.[ProductPackagingID], T1.[ProductInactive]" _
         & " FROM (([Product] T1 INNER JOIN" _
         & " [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID])"

        ' True returns only inactive products and False only active ones.
        scmdbuf &= " WHERE (T1.[ProductInactive] = " & CStr(IIf(blnInactive, "1", "0")) & ")"

        sWhereString = ""

        If (strProductPLUCode.Length <> 0) Then
            ' Prefix match, padded with % to 16 characters after quotes are doubled and
            ' trailing spaces trimmed.
            sWhereString &= " and (T1.[ProductPLUCode] like '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strProductPLUCode, "'", "''")), 16, "%") & "')"
        End If
        If (strProductDescription.Length <> 0) Then
            ' Contains match on description, padded with % to 500 characters.
            sWhereString &= " and (T1.[ProductDescription] like '%' + '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strProductDescription, "'", "''")), 500, "%") & "' + '%')"
        End If
        If (lngProductEANBarcode <> 0) Then
            ' Exact barcode match, inserted as a whole number.
            sWhereString &= " and (T1.[ProductEANBarcode] = " & StringUtil.Str(lngProductEANBarcode, 12, 0) & ")"
        End If
        If (strProductAccountingCode.Length <> 0) Then
            ' Contains match on accounting code, padded with % to 20 characters.
            sWhereString &= " and (T1.[ProductAccountingCode] like '%' + '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strProductAccountingCode, "'", "''")), 20, "%") & "' + '%')"
        End If

        scmdbuf &= sWhereString
        scmdbuf &= ""

        cmProductSelect3 = connDefault.GetCommand(scmdbuf, False)
        cmProductSelect3.ErrorMask = Deklarit.Data.ErrorMask.Status

        ' CloseConnection makes closing the returned reader also close its connection.
        ProductSelect3 = cmProductSelect3.ExecuteReader(CommandBehavior.CloseConnection)

        Return ProductSelect3
    End Function

    ''' <summary>
    ''' The nested Finally blocks make the connection close and the data store dispose even if
    ''' an earlier close throws.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not m_Disposed Then
            m_Disposed = True
            Try
                If ProductSelect3 IsNot Nothing Then ProductSelect3.Close()
            Finally
                Try
                    If connDefault IsNot Nothing Then connDefault.Close()
                Finally
                    Cleanup()
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same as Dispose.
    ''' </summary>
    Public Sub Close()
        Dispose()
    End Sub

    Protected Sub Cleanup()
        If dsDefault IsNot Nothing Then dsDefault.Dispose()
    End Sub

    ''' <summary>
    ''' Clears the SQL buffers and the disposed flag before a new Open.
    ''' </summary>
    Private Sub Initialize()
        m_Disposed = False
        scmdbuf = ""
        sWhereString = ""
    End Sub

End Class
