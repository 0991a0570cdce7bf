Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Globalization
Imports Deklarit.Data

Partial Public Class CompanyDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter
    Implements ICompanyDataAdapter

    ''' <summary>
    ''' The typed dataset that every fill and update works on; each public entry point first
    ''' replaces it with a new empty set, then points it at the caller's dataset.
    ''' </summary>
    Public CompanySet As CompanyDataSet
    ''' <summary>
    ''' An outside transaction set through the Transaction property; Update passes it to
    ''' GetReadWriteConnection, so a caller can take part in a transaction it already holds.
    ''' </summary>
    Public daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' The company row currently being handled, shared by several methods. Key fills set it to a
    ''' new detached row that carries only the search key. In Update, the For Each loop assigns it,
    ''' so ReadRowCompany and the insert, update and delete calls all work on the row the loop has
    ''' reached.
    ''' </summary>
    Public rowCompany As CompanyDataSet.CompanyRow
    ''' <summary>
    ''' Stays Nothing until GetFillParameters creates it; once it exists, Fill(CompanyDataSet) loads
    ''' by the key in its first element instead of loading every company.
    ''' </summary>
    Public fillDataParameters() As SqlClient.SqlParameter

    Private Event CompanyUpdated As CompanyUpdateEventHandler
    Private Event CompanyUpdating As CompanyUpdateEventHandler

    ''' <summary>
    ''' Record-found flag: LoadTableCompany adds a row only when it is 1 after GetByPrimaryKey, and
    ''' FillByCompanyID reports a miss when it is 0.
    ''' </summary>
    Dim RcdFound18 As Short
    Dim scmdbuf As String
    ''' <summary>
    ''' Read in Update after ReadRowCompany to choose between Delete and UpdateCompany for a changed
    ''' row that was not added.
    ''' </summary>
    Dim _Gxremove As Boolean
    Dim _Condition As Boolean

    Private dsDefault As DataStore
    Private resourceManager As System.Resources.ResourceManager

    Private connCompanySelect1 As ReadOnlyConnection
    Private cmCompanySelect1 As ReadOnlyCommand
    Private CompanySelect1 As IDataReader
    Private connCompanySelect2 As ReadOnlyConnection
    Private cmCompanySelect2 As ReadOnlyCommand
    Private CompanySelect2 As IDataReader
    Private connDefault As ReadWriteConnection
    Private connCompanySelect5 As ReadOnlyConnection
    Private cmCompanySelect5 As ReadOnlyCommand
    Private CompanySelect5 As IDataReader
    Private Gx_mode As StatementType
    Private sMode18 As StatementType

    ''' <summary>
    ''' Every public fill, count and update calls this first, so each call starts with a new
    ''' DataStore built from the configured connection string. A dataset left from an earlier call
    ''' is not kept.
    ''' </summary>
    Private Sub InitializeMembers()
        CompanySet = New CompanyDataSet()
        Me.Initialize()
        dsDefault = New DataStore(New SqlServerHandler(), RALBETO.Configuration.ConnectionString)
    End Sub

    ''' <summary>
    ''' Set this before Update to run the save inside the caller's transaction; the getter returns
    ''' the same object that was assigned.
    ''' </summary>
    Public Property Transaction As IDbTransaction
        Get
            Transaction = daCurrentTransaction
        End Get
        Set
            daCurrentTransaction = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter always returns Passthrough and the setter discards its value, so callers cannot
    ''' change how missing mappings are handled.
    ''' </summary>
    Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction

        Get
            MissingMappingAction = System.Data.MissingMappingAction.Passthrough
        End Get
        Set
        End Set
    End Property

    ''' <summary>
    ''' As with the mapping action, the getter is fixed at Ignore and assignments are dropped.
    ''' </summary>
    Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction

        Get
            MissingSchemaAction = System.Data.MissingSchemaAction.Ignore
        End Get
        Set
        End Set
    End Property

    ''' <summary>
    ''' Returns a new empty collection on every read, so mappings added to the result are not kept
    ''' for later calls.
    ''' </summary>
    Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            Dim DataTableMappings_loc1 As DataTableMappingCollection
            DataTableMappings_loc1 = New DataTableMappingCollection()
            TableMappings = DataTableMappings_loc1
        End Get
    End Property

    ''' <summary>
    ''' Copies the dataset's existing tables into an array and returns them. The schemaType argument
    ''' is not used, and no schema is read from the database.
    ''' </summary>
    Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As System.Data.SchemaType) As DataTable() Implements IDataAdapter.FillSchema
        Dim dataTables() As DataTable = New DataTable(dataSet.Tables.Count - 1) {}
        dataSet.Tables.CopyTo(dataTables, 0)
        FillSchema = dataTables
    End Function


    ''' <summary>
    ''' Reads the CompanyID column of the record, converts it with CInt and loads that one company;
    ''' an ID of 7 loads company 7, and a miss throws as in Fill by key.
    ''' </summary>
    Overridable Function Fill(ByVal dataSet As CompanyDataSet, ByVal dataRecord As IDataRecord) As Integer Implements ICompanyDataAdapter.Fill
        Fill = Fill(dataSet, CInt(dataRecord("CompanyID")))
    End Function

    Overridable Function Fill(ByVal dataSet As CompanyDataSet, ByVal dataRecord As DataRow) As Integer Implements ICompanyDataAdapter.Fill
        Fill = Fill(dataSet, CInt(dataRecord("CompanyID")))
    End Function


    ''' <summary>
    ''' Loads one company by primary key into the caller's dataset. The new detached row only
    ''' carries the key to the lookup; LoadTableCompany decides whether a real row is added. The
    ''' return value is taken from RcdFound18 after Cleanup, so True means a record was found.
    ''' </summary>
    Overridable Function FillByCompanyID(ByVal dataSet As CompanyDataSet, ByVal companyID As Integer) As Boolean
        InitializeMembers()
        CompanySet = dataSet
        rowCompany = CompanySet.[Company].NewCompanyRow()
        rowCompany.CompanyID = companyID
        ' AcceptChanges leaves the loaded rows Unchanged, so a later Update does not write them
        ' back as inserts; Cleanup runs even if the load throws.
        Try
            LoadTableCompany()
            If (RcdFound18 = 1) Then
                rowCompany.AcceptChanges()
            End If
        Finally
            Cleanup()
        End Try
        If (RcdFound18 = 0) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Turns a False result from FillByCompanyID into a CompanyNotFoundException, with the message
    ''' built from the "inex" resource formatted with "Company". A successful load returns 1, the
    ''' one row loaded.
    ''' </summary>
    Overridable Function Fill(ByVal dataSet As CompanyDataSet, ByVal companyID As Integer) As Integer Implements ICompanyDataAdapter.Fill
        If (Not FillByCompanyID(dataSet, companyID)) Then
            Throw New CompanyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), New Object() {"Company"}))
        End If
        Fill = 1
    End Function

    ''' <summary>
    ''' Two paths. If GetFillParameters has created the parameter array, the first parameter's value
    ''' is converted to text and parsed as Int32; a value of 42 loads company 42 and throws if it is
    ''' missing. Otherwise every company is loaded with start 0 and max -1. The result is the number
    ''' of rows loaded on both paths.
    ''' </summary>
    Overridable Function Fill(ByVal dataSet As CompanyDataSet) As Integer Implements ICompanyDataAdapter.Fill
        If (Not (fillDataParameters) Is Nothing) AndAlso (Not (fillDataParameters(0).Value) Is Nothing) Then
            Fill = Fill(dataSet, Int32.Parse(fillDataParameters(0).Value.ToString()))
        Else
            Try
                InitializeMembers()
                CompanySet = dataSet
                Dim rowsBefore As Integer = dataSet.Company.Rows.Count
                LoadChildCompany(0, -1)
                dataSet.AcceptChanges()
                Fill = dataSet.Company.Rows.Count - rowsBefore
            Finally
                Cleanup()
            End Try
        End If
    End Function

    ''' <summary>
    ''' Loads every company with the given state. The detached row holds the StateID filter read by
    ''' LoadByStateID. Start 0 and max -1 are the same pair Fill uses for a full load, while
    ''' FillPageByStateID passes the caller's values instead.
    ''' </summary>
    Overridable Function FillByStateID(ByVal dataSet As CompanyDataSet, ByVal stateID As Integer) As Integer
        InitializeMembers()
        CompanySet = dataSet
        rowCompany = CompanySet.[Company].NewCompanyRow()
        rowCompany.StateID = stateID
        Try
            LoadByStateID(0, -1)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try
        FillByStateID = 0
    End Function

    ''' <summary>
    ''' Same as FillByStateID, but startRow and maxRows are passed through unchanged so the caller
    ''' chooses the page. The return value is always 0, not the number of rows loaded.
    ''' </summary>
    Overridable Function FillPageByStateID(ByVal dataSet As CompanyDataSet, ByVal stateID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        InitializeMembers()
        CompanySet = dataSet
        rowCompany = CompanySet.[Company].NewCompanyRow()
        rowCompany.StateID = stateID
        Try
            LoadByStateID(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try
        FillPageByStateID = 0
    End Function

    ''' <summary>
    ''' Meant to be used with FillPageByStateID to work out the page count; for example, 45 matches
    ''' with maxRows 20 means three pages.
    ''' </summary>
    Overridable Function GetRecordCountByStateID(ByVal stateID As Integer) As Integer
        InitializeMembers()
        Try
            GetRecordCountByStateID = GetInternalRecordCountByStateID(stateID)
        Finally
            Cleanup()
        End Try
    End Function

    ''' <summary>
    ''' The NOLOCK hint lets SQL Server count without taking shared locks, so rows from uncommitted
    ''' transactions may be included. The reader's first column holds the single COUNT(*) value, and
    ''' a null is reported as 0.
    ''' </summary>
    Private Function GetInternalRecordCountByStateID(ByVal stateID As Integer) As Integer
        connCompanySelect1 = dsDefault.GetReadOnlyConnection()
        Try
        cmCompanySelect1 = connCompanySelect1.GetCommand("SELECT COUNT(*) FROM [Company] (NOLOCK) WHERE [StateID] = @StateID ", False)
        ' Adds the parameter only when the command has none, so a command that already carries
        ' @StateID does not get a second one before SetParameter(0) fills it.
        If (cmCompanySelect1.IDbCommand.Parameters.Count = 0) Then
            cmCompanySelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@StateID", SqlDbType.Int))
        End If
        cmCompanySelect1.SetParameter(0, stateID)
        CompanySelect1 = cmCompanySelect1.FetchData()
        If (CompanySelect1.IsDBNull(0)) Then
            GetInternalRecordCountByStateID = 0
        Else
            GetInternalRecordCountByStateID = CompanySelect1.GetInt32(0)
        End If
        ' Closes the reader and then returns the connection through the DataStore. This also
        ' happens if FetchData or GetInt32 throws.
        Finally
            If (Not (CompanySelect1) Is Nothing) Then
                CompanySelect1.Close()
            End If
            dsDefault.CloseConnection(connCompanySelect1)
        End Try
    End Function

    ''' <summary>
    ''' Same flow as FillByStateID with GroupID as the filter; start 0 and max -1 load the whole
    ''' group.
    ''' </summary>
    Overridable Function FillByGroupID(ByVal dataSet As CompanyDataSet, ByVal groupID As Integer) As Integer
        InitializeMembers()
        CompanySet = dataSet
        rowCompany = CompanySet.[Company].NewCompanyRow()
        rowCompany.GroupID = groupID
        Try
            LoadByGroupID(0, -1)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try
        FillByGroupID = 0
    End Function

    ''' <summary>
    ''' Page variant of FillByGroupID; startRow and maxRows go to LoadByGroupID as given.
    ''' </summary>
    Overridable Function FillPageByGroupID(ByVal dataSet As CompanyDataSet, ByVal groupID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        InitializeMembers()
        CompanySet = dataSet
        rowCompany = CompanySet.[Company].NewCompanyRow()
        rowCompany.GroupID = groupID
        Try
            LoadByGroupID(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try
        FillPageByGroupID = 0
    End Function

    Overridable Function GetRecordCountByGroupID(ByVal groupID As Integer) As Integer
        InitializeMembers()
        Try
            GetRecordCountByGroupID = GetInternalRecordCountByGroupID(groupID)
        Finally
            Cleanup()
        End Try
    End Function

    ''' <summary>
    ''' Counts companies in a group with the same NOLOCK read and null-to-zero rule as the state
    ''' count, reusing the connection, command and reader fields.
    ''' </summary>
    Private Function GetInternalRecordCountByGroupID(ByVal groupID As Integer) As Integer
        connCompanySelect1 = dsDefault.GetReadOnlyConnection()
        Try
        cmCompanySelect1 = connCompanySelect1.GetCommand("SELECT COUNT(*) FROM [Company] (NOLOCK) WHERE [GroupID] = @GroupID ", False)
        If (cmCompanySelect1.IDbCommand.Parameters.Count = 0) Then
            cmCompanySelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@GroupID", SqlDbType.Int))
        End If
        cmCompanySelect1.SetParameter(0, groupID)
        CompanySelect1 = cmCompanySelect1.FetchData()
        If (CompanySelect1.IsDBNull(0)) Then
            GetInternalRecordCountByGroupID = 0
        Else
            GetInternalRecordCountByGroupID = CompanySelect1.GetInt32(0)
        End If
        Finally
            If (Not (CompanySelect1) Is Nothing) Then
                CompanySelect1.Close()
            End If
            dsDefault.CloseConnection(connCompanySelect1)
        End Try
    End Function

    ''' <summary>
    ''' The company type key is Int16, and it is bound as SmallInt in the matching count query,
    ''' unlike the Int keys used for state, group and suburb.
    ''' </summary>
    Overridable Function FillByCompanyTypeID(ByVal dataSet As CompanyDataSet, ByVal companyTypeID As Int16) As Integer
        InitializeMembers()
        CompanySet = dataSet
        rowCompany = CompanySet.[Company].NewCompanyRow()
        rowCompany.CompanyTypeID = companyTypeID
        Try
            LoadByCompanyTypeID(0, -1)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try
        FillByCompanyTypeID = 0
    End Function

    ''' <summary>
    ''' Page variant of FillByCompanyTypeID; startRow and maxRows go to LoadByCompanyTypeID as
    ''' given.
    ''' </summary>
    Overridable Function FillPageByCompanyTypeID(ByVal dataSet As CompanyDataSet, ByVal companyTypeID As Int16, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        InitializeMembers()
        CompanySet = dataSet
        rowCompany = CompanySet.[Company].NewCompanyRow()
        rowCompany.CompanyTypeID = companyTypeID
        Try
            LoadByCompanyTypeID(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try
        FillPageByCompanyTypeID = 0
    End Function

    Overridable Function GetRecordCountByCompanyTypeID(ByVal companyTypeID As Int16) As Integer
        InitializeMembers()
        Try
            GetRecordCountByCompanyTypeID = GetInternalRecordCountByCompanyTypeID(companyTypeID)
        Finally
            Cleanup()
        End Try
    End Function

    ''' <summary>
    ''' The parameter is declared SmallInt to match the Int16 argument passed to SetParameter.
    ''' </summary>
    Private Function GetInternalRecordCountByCompanyTypeID(ByVal companyTypeID As Int16) As Integer
        connCompanySelect1 = dsDefault.GetReadOnlyConnection()
        Try
        cmCompanySelect1 = connCompanySelect1.GetCommand("SELECT COUNT(*) FROM [Company] (NOLOCK) WHERE [CompanyTypeID] = @CompanyTypeID ", False)
        If (cmCompanySelect1.IDbCommand.Parameters.Count = 0) Then
            cmCompanySelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyTypeID", SqlDbType.SmallInt))
        End If
        cmCompanySelect1.SetParameter(0, companyTypeID)
        CompanySelect1 = cmCompanySelect1.FetchData()
        If (CompanySelect1.IsDBNull(0)) Then
            GetInternalRecordCountByCompanyTypeID = 0
        Else
            GetInternalRecordCountByCompanyTypeID = CompanySelect1.GetInt32(0)
        End If
        Finally
            If (Not (CompanySelect1) Is Nothing) Then
                CompanySelect1.Close()
            End If
            dsDefault.CloseConnection(connCompanySelect1)
        End Try
    End Function

    ''' <summary>
    ''' Same flow as the other filtered fills, with SuburbID set on the detached row for
    ''' LoadBySuburbID.
    ''' </summary>
    Overridable Function FillBySuburbID(ByVal dataSet As CompanyDataSet, ByVal suburbID As Integer) As Integer
        InitializeMembers()
        CompanySet = dataSet
        rowCompany = CompanySet.[Company].NewCompanyRow()
        rowCompany.SuburbID = suburbID
        Try
            LoadBySuburbID(0, -1)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try
        FillBySuburbID = 0
    End Function

    ''' <summary>
    ''' Page variant of FillBySuburbID; startRow and maxRows go to LoadBySuburbID as given.
    ''' </summary>
    Overridable Function FillPageBySuburbID(ByVal dataSet As CompanyDataSet, ByVal suburbID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        InitializeMembers()
        CompanySet = dataSet
        rowCompany = CompanySet.[Company].NewCompanyRow()
        rowCompany.SuburbID = suburbID
        Try
            LoadBySuburbID(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try
        FillPageBySuburbID = 0
    End Function

    Overridable Function GetRecordCountBySuburbID(ByVal suburbID As Integer) As Integer
        InitializeMembers()
        Try
            GetRecordCountBySuburbID = GetInternalRecordCountBySuburbID(suburbID)
        Finally
            Cleanup()
        End Try
    End Function

    ''' <summary>
    ''' Counts companies in a suburb under the same rules as the other counts.
    ''' </summary>
    Private Function GetInternalRecordCountBySuburbID(ByVal suburbID As Integer) As Integer
        connCompanySelect1 = dsDefault.GetReadOnlyConnection()
        Try
        cmCompanySelect1 = connCompanySelect1.GetCommand("SELECT COUNT(*) FROM [Company] (NOLOCK) WHERE [SuburbID] = @SuburbID ", False)
        If (cmCompanySelect1.IDbCommand.Parameters.Count = 0) Then
            cmCompanySelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SuburbID", SqlDbType.Int))
        End If
        cmCompanySelect1.SetParameter(0, suburbID)
        CompanySelect1 = cmCompanySelect1.FetchData()
        If (CompanySelect1.IsDBNull(0)) Then
            GetInternalRecordCountBySuburbID = 0
        Else
            GetInternalRecordCountBySuburbID = CompanySelect1.GetInt32(0)
        End If
        Finally
            If (Not (CompanySelect1) Is Nothing) Then
                CompanySelect1.Close()
            End If
            dsDefault.CloseConnection(connCompanySelect1)
        End Try
    End Function

    ''' <summary>
    ''' Entry point for the IDataAdapter contract. CType succeeds only when the argument is a
    ''' CompanyDataSet, and then the typed Fill does the work. The second branch fills a new typed
    ''' set and merges it into the given dataset.
    ''' </summary>
    Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, ICompanyDataAdapter.Fill
        CompanySet = TryCast(dataSet, CompanyDataSet)
        If (Not (CompanySet) Is Nothing) Then
            Return Fill(CompanySet)
        Else
            CompanySet = New CompanyDataSet()
            Dim rowsAdded As Integer = Fill(CompanySet)
            dataSet.Merge(CompanySet)
            Return rowsAdded
        End If
    End Function

    ''' <summary>
    ''' Pages through all companies without a filter; FillPage with start 0 and max -1 gives the
    ''' same rows as Fill when no fill parameters exist.
    ''' </summary>
    Overridable Function FillPage(ByVal dataSet As CompanyDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements ICompanyDataAdapter.FillPage
        InitializeMembers()
        CompanySet = dataSet
        Try
            LoadChildCompany(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try
        FillPage = 0
    End Function

    Overridable Function GetRecordCount() As Integer
        InitializeMembers()
        Try
            GetRecordCount = GetInternalRecordCount()
        Finally
            Cleanup()
        End Try
    End Function

    ''' <summary>
    ''' Uses the Select2 fields rather than Select1, but keeps the same NOLOCK read and null-to-zero
    ''' rule with no WHERE clause.
    ''' </summary>
    Private Function GetInternalRecordCount() As Integer
        connCompanySelect2 = dsDefault.GetReadOnlyConnection()
        Try
        cmCompanySelect2 = connCompanySelect2.GetCommand("SELECT COUNT(*) FROM [Company] (NOLOCK) ", False)
        CompanySelect2 = cmCompanySelect2.FetchData()
        If (CompanySelect2.IsDBNull(0)) Then
            GetInternalRecordCount = 0
        Else
            GetInternalRecordCount = CompanySelect2.GetInt32(0)
        End If
        Finally
            If (Not (CompanySelect2) Is Nothing) Then
                CompanySelect2.Close()
            End If
            dsDefault.CloseConnection(connCompanySelect2)
        End Try
    End Function

    ''' <summary>
    ''' Creates the one-element CompanyID parameter array on the first call and returns that same
    ''' array after that. Setting its Value switches Fill(CompanyDataSet) to loading a single
    ''' company.
    ''' </summary>
    Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
        If fillDataParameters Is Nothing Then
            Dim CompanyIDPrm As New SqlClient.SqlParameter("CompanyID", SqlDbType.Int)
            fillDataParameters = New SqlClient.SqlParameter() {CompanyIDPrm}
        End If
        GetFillParameters = fillDataParameters
    End Function


    ''' <summary>
    ''' Saves the dataset's Company rows on one read-write connection. Unchanged rows are skipped,
    ''' Added rows are inserted, and other changed rows are deleted or updated depending on the flag
    ''' read after ReadRowCompany. AcceptChanges runs after Commit. On any exception the
    ''' transaction is rolled back and the exception is thrown again, and Cleanup always runs. A
    ''' dataset that is not a CompanyDataSet fails in CType before the null check.
    ''' </summary>
    Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update, ICompanyDataAdapter.Update
        Dim typedSet As CompanyDataSet = CType(dataSet, CompanyDataSet)
        InitializeMembers()
        connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)
        CompanySet = typedSet
        If (Not (CompanySet) Is Nothing) Then
            Try
                connDefault.BeginTransaction()
                ' The loop variable is the shared rowCompany field, which is how ReadRowCompany
                ' and the insert, update and delete calls see the current row without arguments.
                For Each rowCompany In CompanySet.[Company]
                    If Helpers.IsRowChanged(rowCompany) Then
                        ReadRowCompany()
                        ' Only Added rows are inserted; Modified and Deleted rows both go to the
                        ' branch below, where the flag picks Delete or UpdateCompany.
                        If (rowCompany.RowState = DataRowState.Added) Then
                            InsertCompany()
                        Else
                            If (_Gxremove) Then
                                Delete()
                            Else
                                UpdateCompany()
                            End If
                        End If

                    End If
                Next
                connDefault.Commit()
                ' Resets row states only after every row has been written without an exception, so
                ' rows stay marked as changed if an earlier statement throws.
                dataSet.AcceptChanges()

            Catch exp As Exception
                connDefault.Rollback()
                Throw exp
            Finally
                Cleanup()
            End Try
            Return 0
        Else
            ' Reached when the cast yields Nothing; the message comes from the "nulldset"
            ' resource.
            Cleanup()
            Throw New ArgumentException(resourceManager.GetString("nulldset"))
        End If
    End Function


    ''' <summary>
    ''' Looks up the company whose key is on rowCompany and adds a row only when exactly one record
    ''' is flagged as found; a miss leaves the dataset untouched.
    ''' </summary>
    Private Sub LoadTableCompany()
        GetByPrimaryKey()
        If (RcdFound18 = 1) Then
            AddRowCompany()
        End If
    End Sub

    ''' <summary>
    ''' Adds the current company row with no lookup of its own.
    ''' </summary>
    Private Sub LoadRowCompany()
        AddRowCompany()
    End Sub

End Class

''' <summary>
''' What callers reach on CompanyDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ICompanyDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As CompanyDataSet, ByVal dataRecord As IDataRecord) As Integer
  Overloads Function Fill(ByVal dataSet As CompanyDataSet, ByVal dataRecord As DataRow) As Integer
  Overloads Function Fill(ByVal dataSet As CompanyDataSet, ByVal companyID As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As CompanyDataSet) As Integer
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Function FillPage(ByVal dataSet As CompanyDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
