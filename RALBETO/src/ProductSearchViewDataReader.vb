Option Explicit On
Option Strict On

Imports Deklarit.Data
Imports Deklarit.Utils
Imports System.Data
Imports System.Data.SqlClient
Imports System.Globalization
Imports Microsoft.VisualBasic

Public Class ProductSearchViewDataReader
    Implements IDisposable

    Private scmdbuf As String
    Private sWhereString As String
    Private m_Disposed As Boolean

    Private dsDefault As DataStore
    Private connDefault As ReadWriteConnection
    Private cmProductSelect3 As ReadWriteCommand
    Private ProductSelect3 As IDataReader
    ''' <summary>
    ''' Runs before every query: it resets the SQL buffers and the disposed flag, then builds a new
    ''' DataStore for SQL Server from Configuration.ConnectionString.
    ''' </summary>
    Private Sub init_reader()
        If dsDefault IsNot Nothing Then
            Call Dispose()
        End If
        ProductSelect3 = Nothing
        Call Initialize()
        dsDefault = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
        m_Disposed = False
    End Sub
    ''' <summary>
    ''' Each non-empty text argument or non-zero barcode adds one condition, and the conditions are
    ''' joined with "and", so a row must match every filter given. When nothing is given, every
    ''' joined product row is returned. The caller owns the returned reader and must call Close or
    ''' Dispose.
    ''' </summary>
    Public Function Open( _
                ByVal strProductPLUCode As String, _
                ByVal lngProductEANBarcode As Long, _
                ByVal strProductAccountingCode As String _
                ) As IDataReader

        Call init_reader()

        ' The connection is kept in a field so that Dispose can close it.
        connDefault = dsDefault.GetReadWriteConnection

        scmdbuf = _
            "SELECT " & _
            "T1.[ProductID], " & _
            "T1.[ProductPLUCode], " & _
            "T1.[ProductEANBarcode], " & _
            "T1.[ProductAccountingCode], " & _
            "T1.[ProductTypeID], " & _
            "T3.[ProductType], " & _
            "T1.[ProductDescription], " & _
            "T1.[ProductPackagingID], " & _
            "T2.[ProductPackaging], " & _
            "T1.[ProductInactive], " & _
            "T1.[ProductPrice], " & _
            "T1.[PriceLvl1], " & _
            "T1.[PriceLvl2], " & _
            "T1.[PriceLvl3], " & _
            "T1.[PriceLvl4], " & _
            "T1.[PriceLvl5], " & _
            "T1.[PriceLvl6], " & _
            "T1.[PriceLvl7], " & _
            "T1.[PriceLvl8], " & _
            "T1.[PriceLvl9], " & _
            "T1.[PriceLvl10], " & _
            "T1.[PriceLvl11], " & _
            "T1.[PriceLvl12], " & _
            "T1.[PriceLvl13], " & _
            "T1.[PriceLvl14], " & _
            "T1.[PriceLvl15], " & _
            "T1.[PriceLvl16], " & _
            "T1.[PriceLvl17], " & _
            "T1.[PriceLvl18], " & _
            "T1.[PriceLvl19], " & _
            "T1.[PriceLvl20], " & _
            "T1.[ProductWeightBased] " & _
            "FROM (([Product] T1 " & _
            "INNER JOIN [ProductPackaging] T2 ON T2.[ProductPackagingID] = T1.[ProductPackagingID])" & _
             " INNER JOIN [ProductType] T3 ON T3.[ProductTypeID] = T1.[ProductTypeID])"
        ' Inner joins drop any product whose packaging or type ID has no row in its lookup table.
        sWhereString = ""

        ' Single quotes are doubled before the code goes into the literal. The right-trimmed code
        ' is then padded to width 16 with %, so a short code can match as a prefix.
        If (strProductPLUCode.Length <> 0) Then
            ' A non-zero comparison means sWhereString already holds a condition, so the new one
            ' is added with " and (". Otherwise the condition becomes the first one.
            If (String.Compare("".TrimEnd(CChar(" ")), sWhereString.TrimEnd(CChar(" ")), False, CultureInfo.CurrentCulture) <> 0) Then
                sWhereString = (sWhereString & " and (" & "T1.[ProductPLUCode] like '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strProductPLUCode, "'", "''")), 16, "%") & "')")
            Else
                sWhereString = sWhereString & "T1.[ProductPLUCode] like '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strProductPLUCode, "'", "''")), 16, "%") & "'"
            End If
        End If

        ' A zero barcode means no barcode filter, so zero can never be searched for.
        If (lngProductEANBarcode <> 0) Then
            If (String.Compare("".TrimEnd(CChar(" ")), sWhereString.TrimEnd(CChar(" ")), False, CultureInfo.CurrentCulture) <> 0) Then
                sWhereString = (sWhereString & " and (" & "T1.[ProductEANBarcode] = " & StringUtil.Str(lngProductEANBarcode, 12, 0) & ")")
            Else
                sWhereString = sWhereString & "T1.[ProductEANBarcode] = " & StringUtil.Str(lngProductEANBarcode, 12, 0)
            End If
        End If

        ' The accounting code is wrapped in % on both sides and padded to width 20. Because of
        ' this it can match anywhere in the stored value, not only as a prefix.
        If (strProductAccountingCode.Length <> 0) Then
            If (String.Compare("".TrimEnd(CChar(" ")), sWhereString.TrimEnd(CChar(" ")), False, CultureInfo.CurrentCulture) <> 0) Then
                sWhereString = (sWhereString & " and (" & "T1.[ProductAccountingCode] like '%' + '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strProductAccountingCode, "'", "''")), 20, "%") & "' + '%')")
            Else
                sWhereString = sWhereString & "T1.[ProductAccountingCode] like '%' + '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strProductAccountingCode, "'", "''")), 20, "%") & "' + '%'"
            End If
        End If

        ' WHERE is added only when at least one filter produced a condition.
        If (String.Compare("".TrimEnd(CChar(" ")), sWhereString.TrimEnd(CChar(" ")), False, CultureInfo.CurrentCulture) <> 0) Then
            scmdbuf = (scmdbuf & " WHERE " & sWhereString)
        End If

        scmdbuf = (scmdbuf & "")
        cmProductSelect3 = connDefault.GetCommand(scmdbuf, False)

        cmProductSelect3.ErrorMask = ErrorMask.UseSeverity

        ' CloseConnection ties the connection to the reader, so closing the reader also closes the
        ' connection.
        ProductSelect3 = cmProductSelect3.ExecuteReader(CommandBehavior.CloseConnection)

        Return ProductSelect3

    End Function
    ''' <summary>
    ''' The flag is set first, so a repeated call does nothing. The nested Finally blocks still
    ''' close the connection and dispose the DataStore even if an earlier close throws.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose

        If Not (m_Disposed) Then
            m_Disposed = True

            Try

                If ProductSelect3 IsNot Nothing Then
                    ProductSelect3.Close()
                End If

            Finally
                Try
                    If connDefault IsNot Nothing Then connDefault.Close()
                Finally
                    Call Cleanup()
                End Try
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Close and Dispose do the same thing.
    ''' </summary>
    Public Sub Close()
        Call Dispose()
    End Sub
    ''' <summary>
    ''' Frees the DataStore created by init_reader.
    ''' </summary>
    Protected Sub Cleanup()

        If dsDefault IsNot Nothing Then dsDefault.Dispose()

    End Sub
    ''' <summary>
    ''' Clears the state left by an earlier Open, so the new query starts with empty buffers.
    ''' </summary>
    Private Sub Initialize()
        m_Disposed = False
        scmdbuf = ""
        sWhereString = ""

    End Sub

End Class
