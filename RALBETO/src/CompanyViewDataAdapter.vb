Option Strict Off
Option Explicit On 

Imports DeklaritLibrary
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading
Imports Deklarit.Data
Imports Deklarit.Utils

''' <summary>
''' Read-only adapter that fills the Company table of a CompanyViewDataSet from Company joined with
''' Suburb, State and (optionally) CompanyType. Callers supply the filter either as explicit
''' arguments or through the parameter array from GetFillParameters.
''' </summary>
Public Class CompanyViewDataAdapter
    Inherits System.MarshalByRefObject
    Implements System.Data.IDataAdapter
    Implements RALBETO.ICompanyViewDataAdapter
    ''' <summary>
    ''' Target dataset for the current fill; executePrivate and AddRowCompany write rows into its
    ''' Company table.
    ''' </summary>
    Private CompanyViewSet As CompanyViewDataSet

    ''' <summary>
    ''' Optional caller transaction; when set, executePrivate runs its select on that transaction's
    ''' connection instead of a new read-only one.
    ''' </summary>
    Private daCurrentTransaction As IDbTransaction
    Public Property Transaction() As IDbTransaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property

    ''' <summary>
    ''' Created lazily by GetFillParameters; the parameterless-filter Fill and FillPage overloads
    ''' read their values by position (0 name, 1 truck run, 2 delivery priority, 3 inactive) and
    ''' throw ArgumentException while it is still Nothing.
    ''' </summary>
    Private fillDataParameters() As SqlParameter

    Dim rowCompany As CompanyViewDataSet.CompanyRow

    ''' <summary>
    ''' The filter fields hold the current filter: name fragment, truck run, delivery priority and
    ''' inactive flag. Initialize resets them before each fill sets them again.
    ''' </summary>
    Dim m_intTruckRunNo, m_intDeliveryPriority As Short
    Dim m_CompanyPricingLevel, m_CompanyTerminalNo, m_CompanyTypeID As Short
    Dim m_RecordCount, m_CompanyID, m_CompanyTruckRunNo, m_CompanyDeliveryPriority, m_SuburbID, m_StateID As Integer
    Dim scmdbuf, sWhereString, sDynWhereString, sDynOrderString, sDynRevOrderString, sWhereSep As String
    Dim m_blnInactive As Boolean
    ''' <summary>
    ''' Per-column null flags, filled by the dsDefault.Db getters for each row read and used to
    ''' write DBNull instead of the buffered value.
    ''' </summary>
    Dim m__CompanyIDIsNull, m__CompanyCodeIsNull, m__CompanyNameIsNull, m__CompanyTelIsNull As Boolean
    Dim m__CompanyTypeDescIsNull, m__CompanyAddressIsNull, m__SuburbNameIsNull, m__StateNameIsNull As Boolean
    Dim m__SuburbPostcodeIsNull, m__CompanyWebsiteIsNull, m__CompanyPricingLevelIsNull As Boolean
    Dim m__CompanyTruckRunNoIsNull, m__CompanyDeliveryPriorityIsNull, m__CompanyTerminalNoIsNull, m__CompanyInactiveIsNull, m_CompanyInactive As Boolean
    Dim m__SuburbIDIsNull, m__CompanyTypeIDIsNull, m__StateIDIsNull As Boolean
    Dim m_strCompanyName As String
    Dim m_CompanyCode, m_CompanyName, m_CompanyTel, m_CompanyTypeDesc As String
    Dim m_CompanyAddress, m_SuburbName, m_StateName, m_SuburbPostcode As String
    Dim m_CompanyWebsite As String
    ''' <summary>
    ''' Data store created once per adapter instance from the configured connection string; every
    ''' query opens and closes its connections through it.
    ''' </summary>
    Dim dsDefault As New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
    Dim resManager As System.Resources.ResourceManager

    ''' <summary>
    ''' Select1 belongs to the COUNT query in GetInternalRecordCount, Select2 to the row query in
    ''' executePrivate.
    ''' </summary>
    Protected connCompanySelect1 As ReadOnlyConnection
    Protected cmCompanySelect1 As ReadOnlyCommand
    Protected CompanySelect1 As IDataReader
    Protected connCompanySelect2 As ReadOnlyConnection
    Protected cmCompanySelect2 As ReadOnlyCommand
    Protected CompanySelect2 As IDataReader

    ''' <summary>
    ''' Always reports Passthrough; assignments are ignored because rows are written to fixed column
    ''' names.
    ''' </summary>
    Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            Return MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As MissingMappingAction)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Always reports Ignore; the setter discards its value.
    ''' </summary>
    Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            Return MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As MissingSchemaAction)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Returns a new, empty collection on every call, so mappings added by callers are not kept.
    ''' </summary>
    Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            Dim mCollection As New System.Data.Common.DataTableMappingCollection
            Return mCollection
        End Get
    End Property

    ''' <summary>
    ''' Returns the dataset's existing tables as an array without reading the database; schemaType
    ''' is not used.
    ''' </summary>
    Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) _
     As DataTable() Implements IDataAdapter.FillSchema
        Dim dataTables(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(dataTables, 0)
        Return (dataTables)
    End Function

    ''' <summary>
    ''' The adapter is read-only; any call to Update throws.
    ''' </summary>
    Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update
        Throw New InvalidOperationException()
    End Function

    ''' <summary>
    ''' The array is built once with empty parameters; callers must set each Value before calling
    ''' the Fill or FillPage overloads that take only a dataset.
    ''' </summary>
    Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
        If fillDataParameters Is Nothing Then
            Dim parameter0 As New SqlParameter("strCompanyName", SqlDbType.VarChar)
            Dim parameter1 As New SqlParameter("intTruckRunNo", SqlDbType.SmallInt)
            Dim parameter2 As New SqlParameter("intDeliveryPriority", SqlDbType.SmallInt)
            Dim parameter3 As New SqlParameter("blnInactive", SqlDbType.Bit)
            fillDataParameters = New SqlParameter() {parameter0, parameter1, parameter2, parameter3}
        End If
        Return fillDataParameters
    End Function

    ''' <summary>
    ''' Full fill: passing maxRows -1 to executePrivate selects every matching row with no TOP
    ''' clause and no cap on the read loop. The return value is the number of rows added.
    ''' </summary>
    Overridable Function Fill(ByVal dataSet As CompanyViewDataSet, ByVal strCompanyName As String, ByVal intTruckRunNo As Short, ByVal intDeliveryPriority As Short, ByVal blnInactive As Boolean) As Integer Implements ICompanyViewDataAdapter.Fill
        Me.CompanyViewSet = dataSet

        ' Initialize must run before the filter fields are assigned, because it resets them to
        ' their defaults.
        Me.Initialize()

        m_strCompanyName = strCompanyName
        m_intTruckRunNo = intTruckRunNo
        m_intDeliveryPriority = intDeliveryPriority
        m_blnInactive = blnInactive

        ' Cleanup runs in the Finally block so dsDefault is disposed even when the query throws.
        Dim rowsBefore As Integer = dataSet.Company.Rows.Count
        Try
            executePrivate(0, -1)
        Finally
            Me.Cleanup()
        End Try

        Return dataSet.Company.Rows.Count - rowsBefore
    End Function

    ''' <summary>
    ''' Paged fill: skips the first startRow matching companies and loads at most maxRows of the
    ''' rest. For example, startRow 20 and maxRows 10 loads the 21st to 30th match.
    ''' </summary>
    Overridable Function FillPage(ByVal dataSet As CompanyViewDataSet, ByVal strCompanyName As String, ByVal intTruckRunNo As Short, ByVal intDeliveryPriority As Short, ByVal blnInactive As Boolean, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements ICompanyViewDataAdapter.FillPage
        Me.CompanyViewSet = dataSet

        Me.Initialize()

        m_strCompanyName = strCompanyName
        m_intTruckRunNo = intTruckRunNo
        m_intDeliveryPriority = intDeliveryPriority
        m_blnInactive = blnInactive

        Try
            executePrivate(startRow, maxRows)
        Finally
            Me.Cleanup()
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Count the companies a Fill with the same arguments would load; use it to size the pages for
    ''' FillPage.
    ''' </summary>
    Overridable Function GetRecordCount(ByVal strCompanyName As String, ByVal intTruckRunNo As Short, ByVal intDeliveryPriority As Short, ByVal blnInactive As Boolean) As Integer
        Return GetInternalRecordCount(strCompanyName, intTruckRunNo, intDeliveryPriority, blnInactive)
    End Function

    ''' <summary>
    ''' Builds the same WHERE clause as executePrivate. Change both together, or counts and pages
    ''' will disagree.
    ''' </summary>
    Private Function GetInternalRecordCount(ByVal strCompanyName As String, ByVal intTruckRunNo As Short, ByVal intDeliveryPriority As Short, ByVal blnInactive As Boolean) As Integer
        scmdbuf = "SELECT COUNT(*) FROM ((([Company] T1 INNER JOIN [Suburb] T2 ON T2.[SuburbID] = T1.[SuburbID]) LEFT JOIN [CompanyType] T3 ON T3.[CompanyTypeID] = T1.[CompanyTypeID]) INNER JOIN [State] T4 ON T4.[StateID] = T1.[StateID])"
        ' The inactive filter is always present: True selects only inactive companies, False only
        ' active ones.
        scmdbuf += " WHERE (T1.[CompanyInactive] = " + CStr(IIf(blnInactive, "1", "0")) + ")"
        sWhereString = ""

        If (Not (strCompanyName.Length() = 0)) Then
            ' Doubles single quotes so the value stays inside the literal, e.g. O'Brien becomes
            ' O''Brien. Trailing spaces are trimmed and the value is padded with % to 50
            ' characters, so it matches as a substring anywhere in CompanyName. An empty name adds
            ' no condition.
            sWhereString = (sWhereString + (" and (T1.[CompanyName] like '%' + '" + Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(Deklarit.Utils.StringUtil.StringReplace(strCompanyName, "'", "''")), 50, "%") + "' + '%')"))
        End If

        If (Not (intTruckRunNo = 0)) Then
            ' Zero means no filter on truck run; any other value must match exactly. The delivery
            ' priority below follows the same rule.
            sWhereString = (sWhereString + (" and (T1.[CompanyTruckRunNo] = " + Deklarit.Utils.StringUtil.Str(intTruckRunNo, 2, 0) + ")"))
        End If

        If (Not (intDeliveryPriority = 0)) Then
            sWhereString = (sWhereString + (" and (T1.[CompanyDeliveryPriority] = " + Deklarit.Utils.StringUtil.Str(intDeliveryPriority, 4, 0) + ")"))
        End If

        scmdbuf += sWhereString
        scmdbuf += ""
        connCompanySelect1 = dsDefault.GetReadOnlyConnection
        CompanySelect1 = Nothing
        Try
            cmCompanySelect1 = connCompanySelect1.GetCommand(scmdbuf, False)
            cmCompanySelect1.ErrorMask = 1
            ' Always uses a fresh read-only connection from dsDefault, even when a transaction is set.
            CompanySelect1 = cmCompanySelect1.FetchData

            ' Reads the single COUNT(*) value; a NULL result is reported as 0.
            If CompanySelect1.IsDBNull(0) Then
                m_RecordCount = 0
            Else
                m_RecordCount = CompanySelect1.GetInt32(0)
            End If
        Finally
            If CompanySelect1 IsNot Nothing Then CompanySelect1.Close()
            dsDefault.CloseConnection(connCompanySelect1)
        End Try
        Return m_RecordCount
    End Function

    ''' <summary>
    ''' A CompanyViewDataSet is filled in place using the values in fillDataParameters; any other
    ''' DataSet gets the rows of a new typed set merged into it.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements ICompanyViewDataAdapter.Fill, IDataAdapter.Fill
        Me.CompanyViewSet = TryCast(dataSet, CompanyViewDataSet)

        ' When the typed set is Nothing, a new CompanyViewDataSet is filled and then merged into
        ' the caller's dataset.
        If (Not (Me.CompanyViewSet) Is Nothing) Then
            Return Fill(Me.CompanyViewSet)
        Else
            Me.CompanyViewSet = New CompanyViewDataSet
            Dim rowsAdded As Integer = Fill(Me.CompanyViewSet)
            dataSet.Merge(CompanyViewSet)
            Return rowsAdded
        End If
    End Function

    Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        Me.CompanyViewSet = TryCast(dataSet, CompanyViewDataSet)

        If (Not (Me.CompanyViewSet) Is Nothing) Then
            Return FillPage(Me.CompanyViewSet, startRow, maxRows)
        Else
            Me.CompanyViewSet = New CompanyViewDataSet
            FillPage(Me.CompanyViewSet, startRow, maxRows)
            dataSet.Merge(CompanyViewSet)
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Parses the parameter values through their string forms. Truck run and delivery priority must
    ''' be text that Short.Parse accepts, and the inactive value text that Boolean.Parse accepts.
    ''' </summary>
    Overridable Function Fill(ByVal dataSet As CompanyViewDataSet) As Integer
        If (Not (fillDataParameters) Is Nothing) Then
            Return Fill(dataSet, fillDataParameters(0).Value.ToString, Short.Parse(fillDataParameters(1).Value.ToString), Short.Parse(fillDataParameters(2).Value.ToString), Boolean.Parse(fillDataParameters(3).Value.ToString))
        Else
            Throw New ArgumentException
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Same parameter handling as the Fill overload above, then pages the result with startRow and
    ''' maxRows.
    ''' </summary>
    Overridable Function FillPage(ByVal dataSet As CompanyViewDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        If (Not (fillDataParameters) Is Nothing) Then
            FillPage(dataSet, fillDataParameters(0).Value.ToString, Short.Parse(fillDataParameters(1).Value.ToString), Short.Parse(fillDataParameters(2).Value.ToString), Boolean.Parse(fillDataParameters(3).Value.ToString), startRow, maxRows)
        Else
            Throw New ArgumentException
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Builds the select from the filter fields, runs it and copies each row into
    ''' CompanyViewSet.Company. maxRows below 0 means all rows. startRow 0 uses a plain TOP; a
    ''' larger startRow uses the nested NOT IN form.
    ''' </summary>
    Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
        sDynWhereString = ""
        ' The WHERE clause always starts with the inactive condition, so sDynWhereString is never
        ' empty here.
        sDynWhereString += (" WHERE (T1.[CompanyInactive] = " + CStr(IIf(m_blnInactive, "1", "0")) + ")")
        sWhereString = ""

        If (Not (m_strCompanyName.Length() = 0)) Then
            sWhereString = (sWhereString + (" and (T1.[CompanyName] like '%' + '" + Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(Deklarit.Utils.StringUtil.StringReplace(m_strCompanyName, "'", "''")), 50, "%") + "' + '%')"))
        End If

        If (Not (m_intTruckRunNo = 0)) Then
            sWhereString = (sWhereString + (" and (T1.[CompanyTruckRunNo] = " + Deklarit.Utils.StringUtil.Str(m_intTruckRunNo, 2, 0) + ")"))
        End If

        If (Not (m_intDeliveryPriority = 0)) Then
            sWhereString = (sWhereString + (" and (T1.[CompanyDeliveryPriority] = " + Deklarit.Utils.StringUtil.Str(m_intDeliveryPriority, 4, 0) + ")"))
        End If

        sDynWhereString += sWhereString
        sDynOrderString = ""
        sDynRevOrderString = ""
        sDynOrderString += ""
        sDynRevOrderString += ""
        sWhereSep = ""

        ' Because sDynWhereString always holds the WHERE clause built above, this test always
        ' picks " AND ". The paging condition is therefore added to the existing filter rather
        ' than starting a new WHERE.
        If (Not (String.Compare(sDynWhereString.TrimEnd(New Char() {CType(" ", Char)}), String.Empty.TrimEnd(New Char() {CType(" ", Char)}), False, System.Globalization.CultureInfo.CurrentCulture) = 0)) Then
            sWhereSep = " AND "
        Else
            sWhereSep = " WHERE "
        End If

        ' maxRows 0 with startRow 0 produces TOP 0, and the read loop also stops at once because
        ' the counter already equals 0.
        If maxRows >= 0 Then
            If startRow = 0 Then
                scmdbuf = "SELECT TOP " + maxRows.ToString() + "  T1.[CompanyID], T1.[CompanyCode], T1.[CompanyName], T1.[CompanyTel], T3.[CompanyTypeDesc], T1.[CompanyAddress], T2.[SuburbName], T4.[StateName], T2.[SuburbPostcode], T1.[CompanyWebsite], T1.[CompanyPricingLevel], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyInactive], T1.[SuburbID], T1.[CompanyTypeID], T1.[StateID] FROM ((([Company] T1 INNER JOIN [Suburb] T2 ON T2.[SuburbID] = T1.[SuburbID]) LEFT JOIN [CompanyType] T3 ON T3.[CompanyTypeID] = T1.[CompanyTypeID]) INNER JOIN [State] T4 ON T4.[StateID] = T1.[StateID])" + sDynWhereString + sDynOrderString
            Else
                ' Pages by key. The innermost query takes the first startRow matching CompanyIDs,
                ' the middle one the next maxRows IDs not among them, and the outer one selects
                ' the full rows for those IDs. sDynOrderString is empty, so no ORDER BY is added
                ' at any level.
                scmdbuf = "SELECT T1.[CompanyID], T1.[CompanyCode], T1.[CompanyName], T1.[CompanyTel], T3.[CompanyTypeDesc], T1.[CompanyAddress], T2.[SuburbName], T4.[StateName], T2.[SuburbPostcode], T1.[CompanyWebsite], T1.[CompanyPricingLevel], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyInactive], T1.[SuburbID], T1.[CompanyTypeID], T1.[StateID] FROM ((([Company] T1 INNER JOIN [Suburb] T2 ON T2.[SuburbID] = T1.[SuburbID]) LEFT JOIN [CompanyType] T3 ON T3.[CompanyTypeID] = T1.[CompanyTypeID]) INNER JOIN [State] T4 ON T4.[StateID] = T1.[StateID]) WHERE T1.[CompanyID] IN ( SELECT TOP " + maxRows.ToString() + " T1.[CompanyID]  FROM ((([Company] T1 INNER JOIN [Suburb] T2 ON T2.[SuburbID] = T1.[SuburbID]) LEFT JOIN [CompanyType] T3 ON T3.[CompanyTypeID] = T1.[CompanyTypeID]) INNER JOIN [State] T4 ON T4.[StateID] = T1.[StateID])" + sDynWhereString + sWhereSep + "T1.[CompanyID] NOT IN ( SELECT TOP " + startRow.ToString() + " T1.[CompanyID]  FROM ((([Company] T1 INNER JOIN [Suburb] T2 ON T2.[SuburbID] = T1.[SuburbID]) LEFT JOIN [CompanyType] T3 ON T3.[CompanyTypeID] = T1.[CompanyTypeID]) INNER JOIN [State] T4 ON T4.[StateID] = T1.[StateID])" + sDynWhereString + sDynOrderString + ")" + sDynOrderString + ")" + sDynOrderString
            End If
        Else
            ' With no page limit, every matching row is selected.
            scmdbuf = "SELECT T1.[CompanyID], T1.[CompanyCode], T1.[CompanyName], T1.[CompanyTel], T3.[CompanyTypeDesc], T1.[CompanyAddress], T2.[SuburbName], T4.[StateName], T2.[SuburbPostcode], T1.[CompanyWebsite], T1.[CompanyPricingLevel], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyInactive], T1.[SuburbID], T1.[CompanyTypeID], T1.[StateID] FROM ((([Company] T1 INNER JOIN [Suburb] T2 ON T2.[SuburbID] = T1.[SuburbID]) LEFT JOIN [CompanyType] T3 ON T3.[CompanyTypeID] = T1.[CompanyTypeID]) INNER JOIN [State] T4 ON T4.[StateID] = T1.[StateID])" + sDynWhereString + sDynOrderString
        End If

        ' The transaction set by the caller, or taken from the thread slot in Initialize, makes
        ' the read run inside that transaction's connection.
        If (Not (daCurrentTransaction) Is Nothing) Then
            connCompanySelect2 = dsDefault.GetReadOnlyExternalConnection(Me.daCurrentTransaction.Connection, Me.daCurrentTransaction)
        Else
            connCompanySelect2 = dsDefault.GetReadOnlyConnection
        End If

        cmCompanySelect2 = connCompanySelect2.GetCommand(scmdbuf, False)
        cmCompanySelect2.ErrorMask = 1
        CompanySelect2 = cmCompanySelect2.FetchData
        Dim loadedCount As Integer = 0

        ' Stops when the reader is exhausted or maxRows rows have been added. With maxRows -1 the
        ' counter never equals it, so all rows are read.
        Do While (cmCompanySelect2.HasMoreRows AndAlso (loadedCount <> maxRows))
            ' Each getter returns the column value and sets the matching IsNull flag for that
            ' column.
            m_CompanyID = dsDefault.Db.GetInt32(CompanySelect2, 0, m__CompanyIDIsNull)
            ' Only CompanyCode has trailing spaces trimmed; the other strings are stored as read.
            m_CompanyCode = dsDefault.Db.GetString(CompanySelect2, 1, m__CompanyCodeIsNull).TrimEnd(New Char() {CType(" ", Char)})
            m_CompanyName = dsDefault.Db.GetString(CompanySelect2, 2, m__CompanyNameIsNull)
            m_CompanyTel = dsDefault.Db.GetString(CompanySelect2, 3, m__CompanyTelIsNull)
            m_CompanyTypeDesc = dsDefault.Db.GetString(CompanySelect2, 4, m__CompanyTypeDescIsNull)
            m_CompanyAddress = dsDefault.Db.GetString(CompanySelect2, 5, m__CompanyAddressIsNull)
            m_SuburbName = dsDefault.Db.GetString(CompanySelect2, 6, m__SuburbNameIsNull)
            m_StateName = dsDefault.Db.GetString(CompanySelect2, 7, m__StateNameIsNull)
            m_SuburbPostcode = dsDefault.Db.GetString(CompanySelect2, 8, m__SuburbPostcodeIsNull)
            m_CompanyWebsite = dsDefault.Db.GetString(CompanySelect2, 9, m__CompanyWebsiteIsNull)
            m_CompanyPricingLevel = dsDefault.Db.GetInt16(CompanySelect2, 10, m__CompanyPricingLevelIsNull)
            m_CompanyTruckRunNo = dsDefault.Db.GetInt32(CompanySelect2, 11, m__CompanyTruckRunNoIsNull)
            m_CompanyDeliveryPriority = dsDefault.Db.GetInt32(CompanySelect2, 12, m__CompanyDeliveryPriorityIsNull)
            m_CompanyTerminalNo = dsDefault.Db.GetInt16(CompanySelect2, 13, m__CompanyTerminalNoIsNull)
            m_CompanyInactive = dsDefault.Db.GetBoolean(CompanySelect2, 14, m__CompanyInactiveIsNull)
            m_SuburbID = dsDefault.Db.GetInt32(CompanySelect2, 15, m__SuburbIDIsNull)
            m_CompanyTypeID = dsDefault.Db.GetInt16(CompanySelect2, 16, m__CompanyTypeIDIsNull)
            m_StateID = dsDefault.Db.GetInt32(CompanySelect2, 17, m__StateIDIsNull)

            m_SuburbName = dsDefault.Db.GetString(CompanySelect2, 6, m__SuburbNameIsNull)
            m_SuburbPostcode = dsDefault.Db.GetString(CompanySelect2, 8, m__SuburbPostcodeIsNull)
            m_CompanyTypeDesc = dsDefault.Db.GetString(CompanySelect2, 4, m__CompanyTypeDescIsNull)
            m_StateName = dsDefault.Db.GetString(CompanySelect2, 7, m__StateNameIsNull)

            ' A new row is built for each record. Only the display columns are copied; the three
            ' ID columns read above are not set on the row.
            rowCompany = CompanyViewSet.Company.NewCompanyRow
            ' IIf evaluates both branches, and the null flag decides whether DBNull or the
            ' buffered value is stored.
            rowCompany("CompanyID") = IIf(m__CompanyIDIsNull, Convert.DBNull, m_CompanyID)
            rowCompany("CompanyCode") = IIf(m__CompanyCodeIsNull, Convert.DBNull, m_CompanyCode)
            rowCompany("CompanyName") = IIf(m__CompanyNameIsNull, Convert.DBNull, m_CompanyName)
            rowCompany("CompanyTel") = IIf(m__CompanyTelIsNull, Convert.DBNull, m_CompanyTel)
            rowCompany("CompanyTypeDesc") = IIf(m__CompanyTypeDescIsNull, Convert.DBNull, m_CompanyTypeDesc)
            rowCompany("CompanyAddress") = IIf(m__CompanyAddressIsNull, Convert.DBNull, m_CompanyAddress)
            rowCompany("SuburbName") = IIf(m__SuburbNameIsNull, Convert.DBNull, m_SuburbName)
            rowCompany("StateName") = IIf(m__StateNameIsNull, Convert.DBNull, m_StateName)
            rowCompany("SuburbPostcode") = IIf(m__SuburbPostcodeIsNull, Convert.DBNull, m_SuburbPostcode)
            rowCompany("CompanyWebsite") = IIf(m__CompanyWebsiteIsNull, Convert.DBNull, m_CompanyWebsite)
            rowCompany("CompanyPricingLevel") = IIf(m__CompanyPricingLevelIsNull, Convert.DBNull, m_CompanyPricingLevel)
            rowCompany("CompanyTruckRunNo") = IIf(m__CompanyTruckRunNoIsNull, Convert.DBNull, m_CompanyTruckRunNo)
            rowCompany("CompanyDeliveryPriority") = IIf(m__CompanyDeliveryPriorityIsNull, Convert.DBNull, m_CompanyDeliveryPriority)
            rowCompany("CompanyTerminalNo") = IIf(m__CompanyTerminalNoIsNull, Convert.DBNull, m_CompanyTerminalNo)
            rowCompany("CompanyInactive") = IIf(m__CompanyInactiveIsNull, Convert.DBNull, m_CompanyInactive)
            AddRowCompany()
            loadedCount = (loadedCount + 1)
            ' Advances the reader; the loop ends when Read returns False.
            cmCompanySelect2.HasMoreRows = CompanySelect2.Read
        Loop

        ' The reader is closed before its connection is returned to dsDefault.
        CompanySelect2.Close()
        dsDefault.CloseConnection(connCompanySelect2)
        Me.Cleanup()
    End Sub

    ''' <summary>
    ''' Disposes the data store. It runs at the end of executePrivate and again in the Finally
    ''' blocks of Fill and FillPage.
    ''' </summary>
    Protected Sub Cleanup()
        Me.dsDefault.Dispose()
    End Sub

    ''' <summary>
    ''' Adds the current row to the dataset's Company table.
    ''' </summary>
    Private Sub AddRowCompany()
        Me.CompanyViewSet.Company.AddCompanyRow(Me.rowCompany)
        ' AcceptChanges marks the row Unchanged, so the loaded data does not show up as pending
        ' inserts in the dataset.
        Me.rowCompany.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Resets all filter, SQL-text and row-buffer fields so nothing carries over from a previous
    ''' fill.
    ''' </summary>
    Private Sub Initialize()
        Me.resManager = ResourceManager.Instance
        m_strCompanyName = ""
        m_intTruckRunNo = 0
        m_intDeliveryPriority = 0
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
        m__CompanyCodeIsNull = False
        m_CompanyCode = ""
        m__CompanyNameIsNull = False
        m_CompanyName = ""
        m__CompanyTelIsNull = False
        m_CompanyTel = ""
        m__CompanyTypeDescIsNull = False
        m_CompanyTypeDesc = ""
        m__CompanyAddressIsNull = False
        m_CompanyAddress = ""
        m__SuburbNameIsNull = False
        m_SuburbName = ""
        m__StateNameIsNull = False
        m_StateName = ""
        m__SuburbPostcodeIsNull = False
        m_SuburbPostcode = ""
        m__CompanyWebsiteIsNull = False
        m_CompanyWebsite = ""
        m__CompanyPricingLevelIsNull = False
        m_CompanyPricingLevel = 0
        m__CompanyTruckRunNoIsNull = False
        m_CompanyTruckRunNo = 0
        m__CompanyDeliveryPriorityIsNull = False
        m_CompanyDeliveryPriority = 0
        m__CompanyTerminalNoIsNull = False
        m_CompanyTerminalNo = 0
        m__CompanyInactiveIsNull = False
        m_CompanyInactive = False
        m__SuburbIDIsNull = False
        m_SuburbID = 0
        m__CompanyTypeIDIsNull = False
        m_CompanyTypeID = 0
        m__StateIDIsNull = False
        m_StateID = 0

        ' If no transaction was set on the adapter, it takes one from the thread's
        ' _Deklarit_Transaction data slot. This lets code on the same thread share an open
        ' transaction without passing it in.
        If (Me.Transaction Is Nothing) Then
            Me.Transaction = Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction"))
        End If
    End Sub
End Class

''' <summary>
''' What callers reach on CompanyViewDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ICompanyViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As CompanyViewDataSet, ByVal strCompanyName As String, ByVal intTruckRunNo As Short, ByVal intDeliveryPriority As Short, ByVal blnInactive As Boolean) As Integer
  Function FillPage(ByVal dataSet As CompanyViewDataSet, ByVal strCompanyName As String, ByVal intTruckRunNo As Short, ByVal intDeliveryPriority As Short, ByVal blnInactive As Boolean, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
