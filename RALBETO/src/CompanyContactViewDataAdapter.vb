' Reads company contacts joined to their company from SQL Server into the CompanyContact table of
' a CompanyContactViewDataSet. Rows are filtered by partial company name, first name and last
' name, and can be limited to inactive contacts. Each Fill or FillPage call resets state through
' Initialize and then stores the filters in fields. executePrivate builds the SELECT from those
' fields, copies each row into the data set, and Cleanup disposes the data store. GetRecordCount
' counts with the same filters. The untyped overloads take their filters from the array
' GetFillParameters creates, so that array must be fetched and its values set first.
#Region "Imports"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Utils
#End Region

''' <summary>
''' Filters, SQL text, current row values and null flags all live in fields shared by every call, so
''' one instance cannot run two fills at once without them overwriting each other.
''' </summary>
Public Class CompanyContactViewDataAdapter
 Inherits MarshalByRefObject
 Implements IDataAdapter, ICompanyContactViewDataAdapter

 Private CompanyContactViewSet As CompanyContactViewDataSet
 ''' <summary>
 ''' Read by executePrivate. When it is Nothing at fill time, Initialize tries to take a transaction
 ''' from the thread's named data slot.
 ''' </summary>
 Private daCurrentTransaction As IDbTransaction
 ''' <summary>
 ''' Created by GetFillParameters. The parameterless Fill and FillPage overloads read its values by
 ''' position: company name, first name, last name, then the inactive flag.
 ''' </summary>
 Private fillDataParameters() As SqlParameter
 Private rowCompanyContact As CompanyContactViewDataSet.CompanyContactRow
 Private m_RecordCount As Integer
 Private m_CompanyID As Integer
 Private m_CompanyContactID As Integer
 Private scmdbuf As String
 Private sWhereString As String
 Private sDynWhereString As String
 Private sDynOrderString As String
 Private sDynRevOrderString As String
 Private sWhereSep As String
 Private m_blnInactive As Boolean
 ''' <summary>
 ''' Each IsNull flag is set by reference by the matching Db getter while a row is read. It decides
 ''' whether that column is stored as DBNull or as the field value.
 ''' </summary>
 Private m__CompanyIDIsNull As Boolean
 Private m__CompanyNameIsNull As Boolean
 Private m__CompanyContactIDIsNull As Boolean
 Private m__CompanyContactFirstNameIsNull As Boolean
 Private m__CompanyContactLastNameIsNull As Boolean
 Private m__CompanyContactNoIsNull As Boolean
 Private m__CompanyFaxNoIsNull As Boolean
 Private m__CompanyEmailIsNull As Boolean
 Private m__CompanyContactInactiveIsNull As Boolean
 Private m_CompanyContactInactive As Boolean
 Private m_strCompanyName As String
 Private m_strFirstName As String
 Private m_strLastName As String
 Private m_CompanyName As String
 Private m_CompanyContactFirstName As String
 Private m_CompanyContactLastName As String
 Private m_CompanyContactNo As String
 Private m_CompanyFaxNo As String
 Private m_CompanyEmail As String
 ''' <summary>
 ''' Created once per adapter instance. Cleanup disposes it at the end of every Fill and FillPage
 ''' call.
 ''' </summary>
 Private dsDefault As New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
 Private resourceManager As System.Resources.ResourceManager
 ''' <summary>
 ''' The Select1 objects serve only the record count, and the Select2 objects serve only the row
 ''' fill.
 ''' </summary>
 Private connCompanyContactSelect1 As ReadOnlyConnection
 Private cmCompanyContactSelect1 As ReadOnlyCommand
 Private CompanyContactSelect1 As IDataReader
 Private connCompanyContactSelect2 As ReadOnlyConnection
 Private cmCompanyContactSelect2 As ReadOnlyCommand
 Private CompanyContactSelect2 As IDataReader

 ''' <summary>
 ''' Set this before filling to make the fill read on the transaction's connection.
 ''' GetInternalRecordCount ignores it and always opens its own read-only connection.
 ''' </summary>
 Public Property Transaction() As IDbTransaction
     Get
         Return daCurrentTransaction
     End Get
     Set(ByVal Value As IDbTransaction)
         daCurrentTransaction = Value
     End Set
 End Property

#Region "Base IDataAdapter Interface Implementation"
     ''' <summary>
     ''' The setter discards its value, so the property always reads back as Passthrough.
     ''' </summary>
     Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            Return MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As MissingMappingAction)
        End Set
    End Property

    Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            Return MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As MissingSchemaAction)
        End Set
    End Property

    ''' <summary>
    ''' Each read builds a new, empty collection, so mappings added to it are not kept.
    ''' </summary>
    Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            Return New Data.Common.DataTableMappingCollection
        End Get
    End Property

    ''' <summary>
    ''' Ignores schemaType and adds no schema. It only returns the tables the data set already
    ''' holds, in their existing order.
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
        Dim retval(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(retval, 0)
        Return retval
    End Function

    ''' <summary>
    ''' Any Update call throws.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update
        Throw New InvalidOperationException
    End Function
#End Region

#Region "Get Fill parameters"
    Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
        ' Built on the first call and then reused. Values the caller sets on these parameters
        ' therefore persist for later untyped Fill and FillPage calls.
        If fillDataParameters Is Nothing Then
        fillDataParameters = New SqlParameter(3) {New SqlParameter("strCompanyName", SqlDbType.VarChar), New SqlParameter("strFirstName", SqlDbType.VarChar), New SqlParameter("strLastName", SqlDbType.VarChar), New SqlParameter("blnInactive", SqlDbType.Bit)}
        End If
        Return fillDataParameters
    End Function
#End Region

#Region "Overloaded Fill methods"
    'Overloaded Fill
    Public Overloads Overridable Function _
            Fill(ByVal dataSet As CompanyContactViewDataSet _
            , ByVal strCompanyName As String _
            , ByVal strFirstName As String _
            , ByVal strLastName As String _
            , ByVal blnInactive As Boolean _
            ) As Integer Implements ICompanyContactViewDataAdapter.Fill
        ' Initialize must run before the filters are stored because it blanks them. Swapping these
        ' steps would make every query run with empty filters.
        CompanyContactViewSet = dataSet
        Initialize()
        m_strCompanyName = strCompanyName
        m_strFirstName = strFirstName
        m_strLastName = strLastName
        m_blnInactive = blnInactive
        ' The result is the difference between the row counts before and after the query, so rows
        ' already in the table are not counted. Example: 5 rows before and 12 after returns 7.
        Dim rowsBefore As Integer = dataSet.CompanyContact.Rows.Count
        Try
             ' startRow 0 with maxRows -1 makes executePrivate select every matching row, with no
             ' TOP clause.
             executePrivate(0, -1)
        Finally
             ' Runs even when the query throws, so the data store is always disposed.
             Cleanup()
        End Try
        Return dataSet.CompanyContact.Rows.Count - rowsBefore
    End Function    'Overloaded FillPage
    Public Overloads Overridable Function _
            FillPage(ByVal dataSet As CompanyContactViewDataSet _
            , ByVal strCompanyName As String _
            , ByVal strFirstName As String _
            , ByVal strLastName As String _
            , ByVal blnInactive As Boolean _
            , ByVal startRow As Integer _
            , ByVal maxRows As Integer _
            ) As Integer Implements ICompanyContactViewDataAdapter.FillPage

        CompanyContactViewSet = dataSet
        Initialize()
        m_strCompanyName = strCompanyName
        m_strFirstName = strFirstName
        m_strLastName = strLastName
        m_blnInactive = blnInactive

        Try
            executePrivate(startRow, maxRows)
        Finally
            Cleanup()
        End Try

        Return 0
    End Function    'Get Record Count
    Public Overridable Function _
            GetRecordCount(ByVal strCompanyName As String _
            , ByVal strFirstName As String _
            , ByVal strLastName As String _
            , ByVal blnInactive As Boolean _
            ) As Integer

        ' Takes the same filters as Fill but reads no rows and touches no data set.
        Return GetInternalRecordCount(strCompanyName, strFirstName, strLastName, blnInactive)
    End Function
#End Region

#Region "Record count"

    Private Function GetInternalRecordCount(ByVal strCompanyName As String, ByVal strFirstName As String, ByVal strLastName As String, ByVal blnInactive As Boolean) As Integer

        ' T1 is CompanyContact and T2 is Company. The inner join leaves out contacts whose
        ' CompanyID has no Company row.
        scmdbuf = "SELECT COUNT(*) FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])"
        ' Each filter has its single quotes doubled so it stays inside the SQL literal, loses its
        ' trailing blanks, and is padded with % up to 50 characters. Because % matches any run,
        ' each clause becomes a contains test. Example: "O'Neil " becomes O''Neil followed by 43
        ' %, matching any name containing O'Neil. An empty filter becomes 50 %, which matches
        ' every non-null value. NULL columns never match LIKE, so those rows are left out.
        scmdbuf = scmdbuf & " WHERE (T2.[CompanyName] like '%' + '" & _
                StringUtil.PadRight(StringUtil.RTrim( _
                    StringUtil.StringReplace( _
                        strCompanyName, "'", "''")), 50, "%") & _
                        "' + '%')"
         scmdbuf = scmdbuf & " and (T1.[CompanyContactFirstName] like '%' + '" & _
                StringUtil.PadRight(StringUtil.RTrim( _
                    StringUtil.StringReplace( _
                        strFirstName, "'", "''")), 50, "%") & _
                        "' + '%')"
         scmdbuf = scmdbuf & " and (T1.[CompanyContactLastName] like '%' + '" & _
                StringUtil.PadRight(StringUtil.RTrim( _
                    StringUtil.StringReplace( _
                        strLastName, "'", "''")), 50, "%") & _
                        "' + '%')"
' When blnInactive is False no clause is added, so active and inactive contacts are both counted.
' When it is True, only rows whose inactive bit is 1 are counted.
sWhereString = ""
        If blnInactive Then sWhereString = sWhereString & " and (T1.[CompanyContactInactive] = 1)"
        scmdbuf = scmdbuf & sWhereString

        scmdbuf = scmdbuf & ""
        connCompanyContactSelect1 = dsDefault.GetReadOnlyConnection()
        CompanyContactSelect1 = Nothing
        Try
            cmCompanyContactSelect1 = connCompanyContactSelect1.GetCommand(scmdbuf, False)
            cmCompanyContactSelect1.ErrorMask = ErrorMask.ReturnEmptyDataSet
            CompanyContactSelect1 = cmCompanyContactSelect1.FetchData()
            ' COUNT(*) yields a single row. A NULL in it is treated as 0.
            If CompanyContactSelect1.IsDBNull(0) Then
                m_RecordCount = 0
            Else
                m_RecordCount = CompanyContactSelect1.GetInt32(0)
            End If
        Finally
            ' The reader and connection are released even when the query fails. The reader is
            ' still Nothing if FetchData threw, which is why it is checked first.
            If CompanyContactSelect1 IsNot Nothing Then CompanyContactSelect1.Close()
            dsDefault.CloseConnection(connCompanyContactSelect1)
        End Try
        Return m_RecordCount
    End Function
#End Region

#Region "CompanyContactView Data Structure Fill methods"
    ''' <summary>
    ''' A typed data set is filled in place. Any other DataSet gets a fresh typed set that is filled
    ''' and then merged into it, and the returned count comes from the fresh set.
    ''' </summary>
    Public Overloads Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, ICompanyContactViewDataAdapter.Fill
        CompanyContactViewSet = TryCast(dataSet, CompanyContactViewDataSet)
        If Not CompanyContactViewSet Is Nothing Then
            Return Fill(CompanyContactViewSet)
        Else
            CompanyContactViewSet = New CompanyContactViewDataSet
            Dim rowsAdded As Integer = Fill(CompanyContactViewSet)
            dataSet.Merge(CType(CompanyContactViewSet, DataSet))
            Return rowsAdded
        End If
    End Function

    Public Overloads Overridable Function _
            FillPage(ByVal dataSet As DataSet _
            , ByVal startRow As Integer _
            , ByVal maxRows As Integer _
            ) As Integer

        CompanyContactViewSet = TryCast(dataSet, CompanyContactViewDataSet)
        If Not CompanyContactViewSet Is Nothing Then
            Return FillPage(CompanyContactViewSet, startRow, maxRows)
        Else
            CompanyContactViewSet = New CompanyContactViewDataSet
            FillPage(CompanyContactViewSet, startRow, maxRows)
            dataSet.Merge(CType(CompanyContactViewSet, DataSet))
            Return 0
        End If

    End Function
    Public Overloads Overridable Function Fill(ByVal dataSet As CompanyContactViewDataSet) As Integer
        ' Requires GetFillParameters to have been called and all four Values to be set. A Nothing
        ' Value fails on ToString, and the fourth Value must read as True or False for
        ' Boolean.Parse. If the array was never created, an ArgumentException is thrown.
        If Not fillDataParameters Is Nothing Then
            Return Fill(dataSet, fillDataParameters(0).Value.ToString, fillDataParameters(1).Value.ToString, fillDataParameters(2).Value.ToString, Boolean.Parse(fillDataParameters(3).Value.ToString))
        Else
            Throw New ArgumentException
        End If
        Return 0
    End Function
    Public Overloads Overridable Function FillPage(ByVal dataSet As CompanyContactViewDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        If Not fillDataParameters Is Nothing Then
            ' Has the same preconditions on fillDataParameters as the untyped Fill above.
            FillPage(dataSet, fillDataParameters(0).Value.ToString, fillDataParameters(1).Value.ToString, fillDataParameters(2).Value.ToString, Boolean.Parse(fillDataParameters(3).Value.ToString), startRow, maxRows)
        Else
            Throw New ArgumentException
        End If
        Return 0
    End Function


    ''' <summary>
    ''' Skips startRow matching rows, reads at most maxRows after them, and appends them to
    ''' CompanyContactViewSet using the filter fields the caller stored. A maxRows below 0 means no
    ''' limit.
    ''' </summary>
    Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
        sDynWhereString = ""
        ' Uses the same filter text as GetInternalRecordCount, built from the stored fields, so
        ' counts and fills agree for equal arguments.
        sDynWhereString = sDynWhereString & " WHERE (T2.[CompanyName] like '%' + '" & _
              StringUtil.PadRight(StringUtil.RTrim( _
                  StringUtil.StringReplace( _
                      m_strCompanyName, "'", "''")), 50, "%") & _
                      "' + '%')"
       sDynWhereString = sDynWhereString & " and (T1.[CompanyContactFirstName] like '%' + '" & _
              StringUtil.PadRight(StringUtil.RTrim( _
                  StringUtil.StringReplace( _
                      m_strFirstName, "'", "''")), 50, "%") & _
                      "' + '%')"
       sDynWhereString = sDynWhereString & " and (T1.[CompanyContactLastName] like '%' + '" & _
              StringUtil.PadRight(StringUtil.RTrim( _
                  StringUtil.StringReplace( _
                      m_strLastName, "'", "''")), 50, "%") & _
                      "' + '%')"
sWhereString = ""
        If m_blnInactive Then sWhereString = sWhereString & " and (T1.[CompanyContactInactive] = 1)"
        sDynWhereString = sDynWhereString & sWhereString
        ' Both order strings stay empty, so no ORDER BY is emitted and TOP takes rows in whatever
        ' order the server returns them.
        sDynOrderString = ""
        sDynRevOrderString = ""
        sDynOrderString = sDynOrderString & ""
sDynRevOrderString = sDynRevOrderString & ""

        sWhereSep = ""
        ' sDynWhereString always begins with WHERE at this point, so the separator is always AND.
        If Not String.Compare(sDynWhereString.TrimEnd(" "c), "".TrimEnd(" "c), False, Globalization.CultureInfo.CurrentCulture) = 0 Then
            sWhereSep = " AND "
Else
            sWhereSep = " WHERE "
        End If

        If maxRows >= 0 Then
            ' The first page needs no skipping, so TOP alone is enough.
            If startRow = 0 Then
                scmdbuf = "SELECT TOP " & maxRows.ToString & "  T1.[CompanyID], T2.[CompanyName], T1.[CompanyContactID], T1.[CompanyContactFirstName], T1.[CompanyContactLastName], T1.[CompanyContactNo], T1.[CompanyFaxNo], T1.[CompanyEmail], T1.[CompanyContactInactive] FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])" & sDynWhereString & sDynOrderString
            Else
                ' Later pages take the first maxRows matching IDs that are not among the first
                ' startRow matching IDs, then reselect the full rows for those IDs. Example:
                ' startRow 20 with maxRows 10 skips the first 20 matching contact IDs and returns
                ' the next 10.
                scmdbuf = "SELECT T1.[CompanyID], T2.[CompanyName], T1.[CompanyContactID], T1.[CompanyContactFirstName], T1.[CompanyContactLastName], T1.[CompanyContactNo], T1.[CompanyFaxNo], T1.[CompanyEmail], T1.[CompanyContactInactive] FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID]) WHERE T1.[CompanyContactID] IN ( SELECT TOP " & maxRows.ToString & " T1.[CompanyContactID]  FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])" & sDynWhereString & sWhereSep & "T1.[CompanyContactID] NOT IN ( SELECT TOP " & startRow.ToString & " T1.[CompanyContactID]  FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])" & sDynWhereString & sDynOrderString & ")" & sDynOrderString & ")" & sDynOrderString
            End If
        Else
            ' A maxRows below 0 (Fill passes -1) drops TOP and returns every match.
            scmdbuf = "SELECT T1.[CompanyID], T2.[CompanyName], T1.[CompanyContactID], T1.[CompanyContactFirstName], T1.[CompanyContactLastName], T1.[CompanyContactNo], T1.[CompanyFaxNo], T1.[CompanyEmail], T1.[CompanyContactInactive] FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])" & sDynWhereString & sDynOrderString
        End If

        ' With a transaction set, the read runs on that transaction's connection and inside that
        ' transaction.
        If Not daCurrentTransaction Is Nothing Then
            connCompanyContactSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        Else
            connCompanyContactSelect2 = dsDefault.GetReadOnlyConnection()
        End If

        cmCompanyContactSelect2 = connCompanyContactSelect2.GetCommand(scmdbuf, False)
        cmCompanyContactSelect2.ErrorMask = ErrorMask.ReturnEmptyDataSet
        CompanyContactSelect2 = cmCompanyContactSelect2.FetchData()

        Dim iFillCount As Integer
        iFillCount = 0
        ' The loop copies the current row before calling Read, so it relies on FetchData leaving
        ' the reader on the first row with HasMoreRows set. With maxRows -1 the counter never
        ' equals maxRows and every row is read. With maxRows 0 the loop stops at once.
        While cmCompanyContactSelect2.HasMoreRows AndAlso iFillCount <> maxRows
            ' Column positions 0 to 8 follow the order of the SELECT list built above.
            m_CompanyID = dsDefault.Db.GetInt32(CompanyContactSelect2, 0, m__CompanyIDIsNull)
            m_CompanyName = dsDefault.Db.GetString(CompanyContactSelect2, 1, m__CompanyNameIsNull)
            m_CompanyContactID = dsDefault.Db.GetInt32(CompanyContactSelect2, 2, m__CompanyContactIDIsNull)
            m_CompanyContactFirstName = dsDefault.Db.GetString(CompanyContactSelect2, 3, m__CompanyContactFirstNameIsNull)
            m_CompanyContactLastName = dsDefault.Db.GetString(CompanyContactSelect2, 4, m__CompanyContactLastNameIsNull)
            m_CompanyContactNo = dsDefault.Db.GetString(CompanyContactSelect2, 5, m__CompanyContactNoIsNull)
            m_CompanyFaxNo = dsDefault.Db.GetString(CompanyContactSelect2, 6, m__CompanyFaxNoIsNull)
            m_CompanyEmail = dsDefault.Db.GetString(CompanyContactSelect2, 7, m__CompanyEmailIsNull)
            m_CompanyContactInactive = dsDefault.Db.GetBoolean(CompanyContactSelect2, 8, m__CompanyContactInactiveIsNull)
            m_CompanyName = dsDefault.Db.GetString(CompanyContactSelect2, 1, m__CompanyNameIsNull)

            ' NewCompanyContactRow only creates a detached row with the table's schema.
            ' AddRowCompanycontact attaches it to the table.
            rowCompanyContact = CompanyContactViewSet.CompanyContact.NewCompanyContactRow
            ' When a flag is set, DBNull is stored in place of the default value left in the
            ' field.
            rowCompanyContact.Item("CompanyID") = IIf(m__CompanyIDIsNull, Convert.DBNull, m_CompanyID)
            rowCompanyContact.Item("CompanyName") = IIf(m__CompanyNameIsNull, Convert.DBNull, m_CompanyName)
            rowCompanyContact.Item("CompanyContactID") = IIf(m__CompanyContactIDIsNull, Convert.DBNull, m_CompanyContactID)
            rowCompanyContact.Item("CompanyContactFirstName") = IIf(m__CompanyContactFirstNameIsNull, Convert.DBNull, m_CompanyContactFirstName)
            rowCompanyContact.Item("CompanyContactLastName") = IIf(m__CompanyContactLastNameIsNull, Convert.DBNull, m_CompanyContactLastName)
            rowCompanyContact.Item("CompanyContactNo") = IIf(m__CompanyContactNoIsNull, Convert.DBNull, m_CompanyContactNo)
            rowCompanyContact.Item("CompanyFaxNo") = IIf(m__CompanyFaxNoIsNull, Convert.DBNull, m_CompanyFaxNo)
            rowCompanyContact.Item("CompanyEmail") = IIf(m__CompanyEmailIsNull, Convert.DBNull, m_CompanyEmail)
            rowCompanyContact.Item("CompanyContactInactive") = IIf(m__CompanyContactInactiveIsNull, Convert.DBNull, m_CompanyContactInactive)
            AddRowCompanycontact()
            iFillCount = iFillCount + 1
            ' Read returns False after the last row, which ends the loop.
            cmCompanyContactSelect2.HasMoreRows = CompanyContactSelect2.Read()
        End While
        CompanyContactSelect2.Close()
        dsDefault.CloseConnection(connCompanyContactSelect2)
        Cleanup()

    End Sub

    ''' <summary>
    ''' Disposes the shared data store. Both executePrivate and the Finally blocks in Fill and
    ''' FillPage call it.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub

    ''' <summary>
    ''' AcceptChanges marks the new row Unchanged, so GetChanges does not report it as an inserted
    ''' row.
    ''' </summary>
    Private Sub AddRowCompanycontact()
        CompanyContactViewSet.CompanyContact.AddCompanyContactRow(rowCompanyContact)
        rowCompanyContact.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Sets every per-call field back to its empty value before a new fill.
    ''' </summary>
    Private Sub Initialize()
        resourceManager = Deklarit.Utils.ResourceManager.Instance
        m_strCompanyName = ""
        m_strFirstName = ""
        m_strLastName = ""
        m_blnInactive = False
        scmdbuf = ""
        sWhereString = ""
        m_RecordCount = 0
        sDynWhereString = ""
        sDynOrderString = ""
        sDynRevOrderString = ""
        sWhereSep = ""
        m__CompanyIDIsNull = False
        m_CompanyID = 0
        m__CompanyNameIsNull = False
        m_CompanyName = ""
        m__CompanyContactIDIsNull = False
        m_CompanyContactID = 0
        m__CompanyContactFirstNameIsNull = False
        m_CompanyContactFirstName = ""
        m__CompanyContactLastNameIsNull = False
        m_CompanyContactLastName = ""
        m__CompanyContactNoIsNull = False
        m_CompanyContactNo = ""
        m__CompanyFaxNoIsNull = False
        m_CompanyFaxNo = ""
        m__CompanyEmailIsNull = False
        m_CompanyEmail = ""
        m__CompanyContactInactiveIsNull = False
        m_CompanyContactInactive = False

        ' Runs only when no transaction was set. If the thread's named slot is empty, Transaction
        ' stays Nothing and executePrivate opens a fresh read-only connection.
        If Transaction Is Nothing Then Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)

    End Sub
#End Region
End Class

''' <summary>
''' What callers reach on CompanyContactViewDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ICompanyContactViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As CompanyContactViewDataSet, ByVal strCompanyName As String, ByVal strFirstName As String, ByVal strLastName As String, ByVal blnInactive As Boolean) As Integer
  Function FillPage(ByVal dataSet As CompanyContactViewDataSet, ByVal strCompanyName As String, ByVal strFirstName As String, ByVal strLastName As String, ByVal blnInactive As Boolean, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
