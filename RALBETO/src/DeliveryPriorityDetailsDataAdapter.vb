' Loads active companies, joined to their company type, state and suburb, into the Company table
' of a DeliveryPriorityDetailsDataSet, acting as a read-only IDataAdapter. Callers set Filter,
' Order and optionally Transaction, then call Fill or FillPage. Each of these resets the per-row
' buffers in Initialize, rebuilds the ORDER BY text from Order and runs executePrivate.
' executePrivate builds one SELECT and copies each reader row through the m_ fields into a new
' Company row. GetRecordCount runs a matching COUNT(*) under the same filter, and Update always
' throws, so nothing is written back through this class.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.Xml.XPath
Imports Deklarit.Data
Imports Microsoft.Practices.EnterpriseLibrary.Security.Cryptography


''' <summary>
''' Reads only: every query ends in the test T1.[CompanyInactive] = 0, so inactive companies never
''' reach the data set.
''' </summary>
Public Class DeliveryPriorityDetailsDataAdapter
   Inherits MarshalByRefObject
   Implements Global.System.Data.IDataAdapter
   Implements IDeliveryPriorityDetailsDataAdapter
   
   ' DataSet that is populated when Fill() or FillPage() is executed.
   Private DeliveryPriorityDetailsSet As DeliveryPriorityDetailsDataSet
   
   ''' <summary>
   ''' When set, executePrivate reads on this transaction's connection instead of opening its own.
   ''' </summary>
   Private daCurrentTransaction As IDbTransaction

   ' Filter condition
   Private filterCondition As String
   ' Filter condition
   Private filterString As String
   Private filterStringCond As String
   ' The Sort Order
   Private orderString As String
   ' The Sort Order Array
   Private orderArray As ArrayList
   
   ''' <summary>
   ''' Stays Nothing unless assigned from outside; GetFillParameters turns Nothing into an empty
   ''' array.
   ''' </summary>
   Private fillDataParameters() As SqlParameter
   
   ' Database specific variables
   Private rowCompany As DeliveryPriorityDetailsDataSet.CompanyRow
   ''' <summary>
   ''' Per-row buffers: executePrivate overwrites each m_ value and its m__IsNull flag from the
   ''' current reader row before the row is copied into the data set. Initialize resets them before
   ''' every fill.
   ''' </summary>
   Private m_CompanyTypeID As Int16
   Private m_RecordCount As Integer
   Private m_CompanyID As Integer
   Private m_SuburbID As Integer
   Private m_StateID As Integer
   Private m_CompanyTruckRunNo As Integer
   Private m_CompanyDeliveryPriority As Integer
   Private scmdbuf As String
   Private m__CompanyIDIsNull As Boolean
   Private m__CompanyCodeIsNull As Boolean
   Private m__CompanyNameIsNull As Boolean
   Private m__CompanyAddressIsNull As Boolean
   Private m__SuburbIDIsNull As Boolean
   Private m__SuburbNameIsNull As Boolean
   Private m__SuburbPostcodeIsNull As Boolean
   Private m__StateIDIsNull As Boolean
   Private m__StateNameIsNull As Boolean
   Private m__CompanyTypeDescIsNull As Boolean
   Private m__CompanyTruckRunNoIsNull As Boolean
   Private m__CompanyDeliveryPriorityIsNull As Boolean
   Private m__CompanyCreditDaysIsNull As Boolean
   Private m__CompanyInactiveIsNull As Boolean
   Private m_CompanyInactive As Boolean
   Private m__CompanyTypeIDIsNull As Boolean
   Private m_CompanyCode As String
   Private m_CompanyName As String
   Private m_CompanyAddress As String
   Private m_SuburbName As String
   Private m_SuburbPostcode As String
   Private m_StateName As String
   Private m_CompanyTypeDesc As String
   Private m_CompanyCreditDays As String
   ''' <summary>
   ''' Created once per adapter instance with the SQL Server handler and the configured connection
   ''' string; Cleanup disposes it at the end of each fill.
   ''' </summary>
   Private dsDefault As DataStore = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
   
   Private resourceManager As Resources.ResourceManager
   
   ''' <summary>
   ''' Used only by GetInternalRecordCount; the Select2 trio below belongs to executePrivate.
   ''' </summary>
   Private connCompanySelect1 As ReadOnlyConnection
   
   Private cmCompanySelect1 As ReadOnlyCommand
   
   ' Data reader for SELECT statement
   Private CompanySelect1 As IDataReader
   
   Private connCompanySelect2 As ReadOnlyConnection
   
   Private cmCompanySelect2 As ReadOnlyCommand
   
   ' Data reader for SELECT statement
   Private CompanySelect2 As IDataReader
   
   ''' <summary>
   ''' Indexed by the Attribute enum value, so this array and the enum must list the same 14 columns
   ''' in the same order. For example, Attribute.CompanyDeliveryPriority is 11 and maps to
   ''' T1.[CompanyDeliveryPriority]. OrderAttribute copies its entry into ORDER BY text.
   ''' </summary>
   Private Shared attributeNames() As String = { _
           "T1.[CompanyID]", _
           "T1.[CompanyCode]", _
           "T1.[CompanyName]", _
           "T1.[CompanyAddress]", _
           "T1.[SuburbID]", _
           "T4.[SuburbName]", _
           "T4.[SuburbPostcode]", _
           "T1.[StateID]", _
           "T3.[StateName]", _
           "T2.[CompanyTypeDesc]", _
           "T1.[CompanyTruckRunNo]", _
           "T1.[CompanyDeliveryPriority]", _
           "T1.[CompanyCreditDays]", _
           "T1.[CompanyInactive]"}
   
   ''' <summary>
   ''' Starts with an empty Order list, so orderString is "" and queries are unsorted until Order is
   ''' filled.
   ''' </summary>
   Public Sub New()
       MyBase.New
       Init_order_Company
       orderString = GetOrderString(Order)
   End Sub
   
   Public Property Transaction() As IDbTransaction
       Get
           Return (Me.daCurrentTransaction)
       End Get
       Set(ByVal Value As IDbTransaction)
           daCurrentTransaction = Value
       End Set
   End Property
   
   ''' <summary>
   ''' Holds OrderAttribute items; Fill and FillPage read it again on every call, so changes made
   ''' between fills take effect. It must not be Nothing, because GetOrderString reads its Count.
   ''' </summary>
   Public Property Order() As ArrayList
       Get
           Return (Me.orderArray)
       End Get
       Set(ByVal Value As ArrayList)
           orderArray = Value
       End Set
   End Property
   
   ''' <summary>
   ''' Builds the trailing ORDER BY clause. Take CompanyName ascending and then
   ''' CompanyDeliveryPriority descending: the result is " ORDER BY  T1.[CompanyName],
   ''' T1.[CompanyDeliveryPriority] DESC". An empty list returns "", which leaves the query
   ''' unsorted.
   ''' </summary>
   Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
       Dim AttributeName As OrderAttribute
       Dim Result As String
       Dim Separator As String
       
       Result = ""
       Separator = ""
       If (ListOrder.Count > 0) Then
           Separator = " ORDER BY "
       End If
       For Each AttributeName In ListOrder
           If AttributeName.OrderAttributeAscending Then
               Result &= Separator & " " & AttributeName.OrderAttributeString
           Else
               Result &= Separator & " " & AttributeName.OrderAttributeString & " DESC"
           End If
           ' After the first item the prefix becomes a comma, so ORDER BY appears once however
           ' many items follow.
           Separator = ", "
       Next
       Return Result
   End Function
   
   ''' <summary>
   ''' Always reports Passthrough, and the setter discards its value, so callers cannot change the
   ''' mapping behaviour.
   ''' </summary>
   Public Property MissingMappingAction() As MissingMappingAction Implements Global.System.Data.IDataAdapter.MissingMappingAction
       Get
           Return MissingMappingAction.Passthrough
       End Get
       Set(ByVal Value As Global.System.Data.MissingMappingAction)
           
       End Set
   End Property
   
   Public Property MissingSchemaAction() As MissingSchemaAction Implements Global.System.Data.IDataAdapter.MissingSchemaAction
       Get
           Return MissingSchemaAction.Ignore
       End Get
       Set(ByVal Value As Global.System.Data.MissingSchemaAction)
           
       End Set
   End Property
   
   ''' <summary>
   ''' Returns a new, empty collection on each read, so mappings added through it are not kept or
   ''' used.
   ''' </summary>
   Public ReadOnly Property TableMappings() As Global.System.Data.ITableMappingCollection Implements Global.System.Data.IDataAdapter.TableMappings
       Get
           Return New Global.System.Data.Common.DataTableMappingCollection
       End Get
   End Property
   
   ''' <summary>
   ''' Creates no schema and ignores schemaType; it returns an array copy of the tables the data set
   ''' already holds.
   ''' </summary>
   Public Overridable Function FillSchema(ByVal dataSet As Global.System.Data.DataSet, ByVal schemaType As Global.System.Data.SchemaType) As Global.System.Data.DataTable() Implements Global.System.Data.IDataAdapter.FillSchema
       Dim NewArray(dataSet.Tables.Count - 1) As DataTable
       dataSet.Tables.CopyTo(NewArray, 0)
       Return NewArray
   End Function
   
   ''' <summary>
   ''' Always throws, which keeps this adapter read-only.
   ''' </summary>
   Public Overridable Function Update(ByVal dataSet As Global.System.Data.DataSet) As Integer Implements Global.System.Data.IDataAdapter.Update
       Throw New Global.System.InvalidOperationException()
   End Function
   
   Public Overridable Function GetFillParameters() As Global.System.Data.IDataParameter() Implements Global.System.Data.IDataAdapter.GetFillParameters
       If (Me.fillDataParameters Is Nothing) Then
           ReDim Me.fillDataParameters(-1)
       End If
       Return Me.fillDataParameters
   End Function
   
   ''' <summary>
   ''' Calling Me.Fill with the typed field binds to the typed overload, because that overload is
   ''' the more specific match. A plain DataSet is filled through a fresh typed set and merged in,
   ''' and the count comes from the typed fill.
   ''' </summary>
   Public Overridable Function Fill(ByVal dataSet As Global.System.Data.DataSet) As Integer Implements Global.System.Data.IDataAdapter.Fill, IDeliveryPriorityDetailsDataAdapter.Fill
       Me.DeliveryPriorityDetailsSet = TryCast(dataSet, DeliveryPriorityDetailsDataSet)
       If (Not (Me.DeliveryPriorityDetailsSet) Is Nothing) Then
           Return Me.Fill(Me.DeliveryPriorityDetailsSet)
       Else
           Me.DeliveryPriorityDetailsSet = New DeliveryPriorityDetailsDataSet
           Dim rowsLoaded As Integer = Me.Fill(Me.DeliveryPriorityDetailsSet)
           dataSet.Merge(Me.DeliveryPriorityDetailsSet)
           Return rowsLoaded
       End If
   End Function
   
   ''' <summary>
   ''' Mirrors Fill for paging, but always returns 0 because neither path counts the rows it loads.
   ''' </summary>
   Public Overridable Function FillPage(ByVal dataSet As Global.System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
       Me.DeliveryPriorityDetailsSet = TryCast(dataSet, DeliveryPriorityDetailsDataSet)
       If (Not (Me.DeliveryPriorityDetailsSet) Is Nothing) Then
           Return Me.FillPage(Me.DeliveryPriorityDetailsSet, startRow, maxRows)
       Else
           Me.DeliveryPriorityDetailsSet = New DeliveryPriorityDetailsDataSet
           Me.FillPage(Me.DeliveryPriorityDetailsSet, startRow, maxRows)
           dataSet.Merge(Me.DeliveryPriorityDetailsSet)
           Return 0
       End If
   End Function
   
   ''' <summary>
   ''' Returns only the rows this call added. If Company held 5 rows before and 12 after, the result
   ''' is 7.
   ''' </summary>
   Public Overridable Function Fill(ByVal dataSet As DeliveryPriorityDetailsDataSet) As Integer
       Me.DeliveryPriorityDetailsSet = dataSet
       ' Set rowData
       rowCompany = DeliveryPriorityDetailsSet.Company.NewCompanyRow
       Me.Initialize
       orderString = GetOrderString(Order)
       Dim rowsBefore As Integer = dataSet.Company.Rows.Count
       ' The Finally runs Cleanup even when the query or a row add throws. executePrivate has
       ' already called Cleanup on success, so dsDefault is disposed twice on that path.
       Try 
           executePrivate(0, -1)
       Finally
           Cleanup()
       End Try
       Return dataSet.Company.Rows.Count - rowsBefore
   End Function
   
   ''' <summary>
   ''' startRow skips that many rows in Order's sequence, and maxRows caps the rows read. Fill
   ''' passes 0 and -1, which means all rows.
   ''' </summary>
   Public Overridable Function FillPage(ByVal dataSet As DeliveryPriorityDetailsDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
       Me.DeliveryPriorityDetailsSet = dataSet
       ' Set rowData
       rowCompany = DeliveryPriorityDetailsSet.Company.NewCompanyRow
       Me.Initialize
       orderString = GetOrderString(Order)
       Try 
           executePrivate(startRow, maxRows)
       Finally
           Cleanup()
       End Try
       Return 0
   End Function
   
   Public Overridable Function GetRecordCount() As Integer
       Return Me.GetInternalRecordCount()
   End Function
   
   ''' <summary>
   ''' Counts with the same joins, filter and inactive test as executePrivate, but with no ordering
   ''' and always on its own read-only connection, not the transaction's. A NULL count yields 0.
   ''' </summary>
   Private Function GetInternalRecordCount() As Integer
       Me.connCompanySelect1 = Me.dsDefault.GetReadOnlyConnection
       Me.cmCompanySelect1 = Me.connCompanySelect1.GetCommand("SELECT COUNT(*) FROM ((([Company] T1 LEFT JOIN [CompanyType] T2 ON T2.[CompanyTypeID" & _
               "] = T1.[CompanyTypeID]) INNER JOIN [State] T3 ON T3.[StateID] = T1.[StateID]) INNER" & _
               " JOIN [Suburb] T4 ON T4.[SuburbID] = T1.[SuburbID]) WHERE " & filterString & " T1.[CompanyInactive] = 0" & _
               " ", False)
       Me.cmCompanySelect1.ErrorMask = ErrorMask.SQLError
       Me.CompanySelect1 = Nothing
       ' The Finally closes the reader only if FetchData returned one, and always closes the
       ' connection, even when the query throws.
       Try
       Me.CompanySelect1 = Me.cmCompanySelect1.FetchData
       If (CompanySelect1.IsDBNull(0) = True) Then
           m_RecordCount = 0
       Else
           m_RecordCount = Me.CompanySelect1.GetInt32(0)
       End If
       Finally
       If Not Me.CompanySelect1 Is Nothing Then Me.CompanySelect1.Close
       Me.dsDefault.CloseConnection(Me.connCompanySelect1)
       End Try
       Return m_RecordCount
   End Function
   
   ''' <summary>
   ''' Chooses one of three SQL shapes. With maxRows below 0 it reads every matching row. With
   ''' startRow 0 it reads TOP maxRows. Otherwise it nests TOP queries: for startRow 20 and maxRows
   ''' 10, the innermost picks the first 20 CompanyIDs in order, the middle picks the next 10 not
   ''' among them, and the outer fetches their full rows.
   ''' </summary>
   Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
       Dim rowCount As Integer
       
       ' Inside a transaction the read shares its connection, so it sees the transaction's
       ' uncommitted changes.
       If Not Transaction Is Nothing Then
           Me.connCompanySelect2 = Me.dsDefault.GetReadOnlyExternalConnection(Transaction.Connection, Transaction)
       Else
           Me.connCompanySelect2 = Me.dsDefault.GetReadOnlyConnection
       End If
       ' The filter text is spliced between WHERE and the inactive test in every shape, so
       ' whatever Filter produced must read as valid SQL in that spot. With no filter set it adds
       ' nothing.
       If (maxRows >= 0) Then
           If (startRow = 0) Then
               Me.scmdbuf = "SELECT TOP " & maxRows.ToString & "  T1.[CompanyID], T1.[CompanyCode], T1.[CompanyName], T1.[CompanyAddress], T1" & _
                   ".[SuburbID], T4.[SuburbName], T4.[SuburbPostcode], T1.[StateID], T3.[StateName], " & _
                   "T2.[CompanyTypeDesc], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[C" & _
                   "ompanyCreditDays], T1.[CompanyInactive], T1.[CompanyTypeID] FROM ((([Company] T1" & _
                   " LEFT JOIN [CompanyType] T2 ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) INNER JO" & _
                   "IN [State] T3 ON T3.[StateID] = T1.[StateID]) INNER JOIN [Suburb] T4 ON T4.[Subu" & _
                   "rbID] = T1.[SuburbID]) WHERE " & filterString & " T1.[CompanyInactive] = 0" & orderString & ""
           Else
               Me.scmdbuf = "SELECT T1.[CompanyID], T1.[CompanyCode], T1.[CompanyName], T1.[CompanyAddress], T1.[Suburb" & _
                   "ID], T4.[SuburbName], T4.[SuburbPostcode], T1.[StateID], T3.[StateName], T2.[Comp" & _
                   "anyTypeDesc], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyC" & _
                   "reditDays], T1.[CompanyInactive], T1.[CompanyTypeID] FROM ((([Company] T1 LEFT J" & _
                   "OIN [CompanyType] T2 ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) INNER JOIN [Sta" & _
                   "te] T3 ON T3.[StateID] = T1.[StateID]) INNER JOIN [Suburb] T4 ON T4.[SuburbID] = " & _
                   "T1.[SuburbID]) WHERE T1.[CompanyID] IN ( SELECT TOP " & maxRows.ToString & " T1.[CompanyID]  FROM (((" & _
                   "[Company] T1 LEFT JOIN [CompanyType] T2 ON T2.[CompanyTypeID] = T1.[CompanyTypeI" & _
                   "D]) INNER JOIN [State] T3 ON T3.[StateID] = T1.[StateID]) INNER JOIN [Suburb] T4 " & _
                   "ON T4.[SuburbID] = T1.[SuburbID]) WHERE " & filterString & " T1.[CompanyInactive] = 0 AND T1.[CompanyID" & _
                   "] NOT IN ( SELECT TOP " & startRow.ToString & " T1.[CompanyID]  FROM ((([Company] T1 LEFT JOIN [Compan" & _
                   "yType] T2 ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) INNER JOIN [State] T3 ON T3" & _
                   ".[StateID] = T1.[StateID]) INNER JOIN [Suburb] T4 ON T4.[SuburbID] = T1.[SuburbI" & _
                   "D]) WHERE " & filterString & " T1.[CompanyInactive] = 0" & orderString & ")" & orderString & ")" & orderString & ""
           End If
       Else
           Me.scmdbuf = "SELECT T1.[CompanyID], T1.[CompanyCode], T1.[CompanyName], T1.[CompanyAddress], T1.[Suburb" & _
               "ID], T4.[SuburbName], T4.[SuburbPostcode], T1.[StateID], T3.[StateName], T2.[Comp" & _
               "anyTypeDesc], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyC" & _
               "reditDays], T1.[CompanyInactive], T1.[CompanyTypeID] FROM ((([Company] T1 LEFT J" & _
               "OIN [CompanyType] T2 ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) INNER JOIN [Sta" & _
               "te] T3 ON T3.[StateID] = T1.[StateID]) INNER JOIN [Suburb] T4 ON T4.[SuburbID] = " & _
               "T1.[SuburbID]) WHERE " & filterString & " T1.[CompanyInactive] = 0" & orderString & " "
       End If
       Me.cmCompanySelect2 = Me.connCompanySelect2.GetCommand(Me.scmdbuf, False)
       Me.cmCompanySelect2.ErrorMask = ErrorMask.SQLError
       Me.CompanySelect2 = Me.cmCompanySelect2.FetchData
       rowCount = 0
       ' The first pass reads fields before any Read, so FetchData is expected to leave the reader
       ' on the first row and to set HasMoreRows. With maxRows -1 the count test never stops the
       ' loop. With 0 it stops at once.
       While (Me.cmCompanySelect2.HasMoreRows And (rowCount <> maxRows))
           m_CompanyID = dsDefault.Db.GetInt32(CompanySelect2, 0, m__CompanyIDIsNull)
           ' CompanyCode is the only value trimmed, and only of trailing spaces.
           m_CompanyCode = dsDefault.Db.GetString(CompanySelect2, 1, m__CompanyCodeIsNull).TrimEnd(" "c)
           m_CompanyName = dsDefault.Db.GetString(CompanySelect2, 2, m__CompanyNameIsNull)
           m_CompanyAddress = dsDefault.Db.GetString(CompanySelect2, 3, m__CompanyAddressIsNull)
           m_SuburbID = dsDefault.Db.GetInt32(CompanySelect2, 4, m__SuburbIDIsNull)
           m_SuburbName = dsDefault.Db.GetString(CompanySelect2, 5, m__SuburbNameIsNull)
           m_SuburbPostcode = dsDefault.Db.GetString(CompanySelect2, 6, m__SuburbPostcodeIsNull)
           m_StateID = dsDefault.Db.GetInt32(CompanySelect2, 7, m__StateIDIsNull)
           m_StateName = dsDefault.Db.GetString(CompanySelect2, 8, m__StateNameIsNull)
           m_CompanyTypeDesc = dsDefault.Db.GetString(CompanySelect2, 9, m__CompanyTypeDescIsNull)
           m_CompanyTruckRunNo = dsDefault.Db.GetInt32(CompanySelect2, 10, m__CompanyTruckRunNoIsNull)
           m_CompanyDeliveryPriority = dsDefault.Db.GetInt32(CompanySelect2, 11, m__CompanyDeliveryPriorityIsNull)
           m_CompanyCreditDays = dsDefault.Db.GetString(CompanySelect2, 12, m__CompanyCreditDaysIsNull)
           m_CompanyInactive = dsDefault.Db.GetBoolean(CompanySelect2, 13, m__CompanyInactiveIsNull)
           ' Column 14, CompanyTypeID, is read into a buffer but never copied into the row below.
           m_CompanyTypeID = dsDefault.Db.GetInt16(CompanySelect2, 14, m__CompanyTypeIDIsNull)
           m_CompanyTypeDesc = dsDefault.Db.GetString(CompanySelect2, 9, Me.m__CompanyTypeDescIsNull)
           m_StateName = dsDefault.Db.GetString(CompanySelect2, 8, Me.m__StateNameIsNull)
           m_SuburbName = dsDefault.Db.GetString(CompanySelect2, 5, Me.m__SuburbNameIsNull)
           m_SuburbPostcode = dsDefault.Db.GetString(CompanySelect2, 6, Me.m__SuburbPostcodeIsNull)
           ' A new row for each record. Each IIf turns a null flag into DBNull, so NULL columns
           ' stay NULL in the data set rather than 0 or "".
           rowCompany = DeliveryPriorityDetailsSet.Company.NewCompanyRow
           rowCompany("CompanyID") = IIf(m__CompanyIDIsNull, Convert.DBNull, m_CompanyID)
           rowCompany("CompanyCode") = IIf(m__CompanyCodeIsNull, Convert.DBNull, m_CompanyCode)
           rowCompany("CompanyName") = IIf(m__CompanyNameIsNull, Convert.DBNull, m_CompanyName)
           rowCompany("CompanyAddress") = IIf(m__CompanyAddressIsNull, Convert.DBNull, m_CompanyAddress)
           rowCompany("SuburbID") = IIf(m__SuburbIDIsNull, Convert.DBNull, m_SuburbID)
           rowCompany("SuburbName") = IIf(m__SuburbNameIsNull, Convert.DBNull, m_SuburbName)
           rowCompany("SuburbPostcode") = IIf(m__SuburbPostcodeIsNull, Convert.DBNull, m_SuburbPostcode)
           rowCompany("StateID") = IIf(m__StateIDIsNull, Convert.DBNull, m_StateID)
           rowCompany("StateName") = IIf(m__StateNameIsNull, Convert.DBNull, m_StateName)
           ' CompanyTypeDesc can be NULL even when the company row exists, because CompanyType is
           ' LEFT JOINed. The State and Suburb INNER JOINs instead drop companies that lack a
           ' match.
           rowCompany("CompanyTypeDesc") = IIf(m__CompanyTypeDescIsNull, Convert.DBNull, m_CompanyTypeDesc)
           rowCompany("CompanyTruckRunNo") = IIf(m__CompanyTruckRunNoIsNull, Convert.DBNull, m_CompanyTruckRunNo)
           rowCompany("CompanyDeliveryPriority") = IIf(m__CompanyDeliveryPriorityIsNull, Convert.DBNull, m_CompanyDeliveryPriority)
           rowCompany("CompanyCreditDays") = IIf(m__CompanyCreditDaysIsNull, Convert.DBNull, m_CompanyCreditDays)
           rowCompany("CompanyInactive") = IIf(m__CompanyInactiveIsNull, Convert.DBNull, m_CompanyInactive)
           AddRowCompany
           rowCount = (rowCount + 1)
           Me.cmCompanySelect2.HasMoreRows = Me.CompanySelect2.Read
       End While
       ' The reader and connection are closed only when the loop finishes normally. If an
       ' exception is thrown mid-loop, only the caller's Finally runs, and that calls Cleanup.
       Me.CompanySelect2.Close
       Me.dsDefault.CloseConnection(Me.connCompanySelect2)
       Me.Cleanup()
   End Sub
   
   ''' <summary>
   ''' Disposes the shared DataStore that both the fill and the count use.
   ''' </summary>
   Protected Sub Cleanup()
       Me.dsDefault.Dispose()
   End Sub
   
   ''' <summary>
   ''' AcceptChanges marks each loaded row Unchanged rather than Added, so the filled table shows no
   ''' pending changes.
   ''' </summary>
   Private Sub AddRowCompany()
       Me.DeliveryPriorityDetailsSet.Company.AddCompanyRow(Me.rowCompany)
       Me.rowCompany.AcceptChanges
   End Sub
   
   ''' <summary>
   ''' The getter returns the raw condition as set. The setter passes it through
   ''' QueryHelper.AddFilterString and stores the result, which is the text the queries actually
   ''' use.
   ''' </summary>
   Public Property Filter() As String
       Get
           Return (Me.filterCondition)
       End Get
       Set(ByVal Value As String)
           Me.filterCondition = Value
           Me.filterString = Deklarit.Data.QueryHelper.AddFilterString(filterCondition)
       End Set
   End Property
   
   Private Sub Init_order_Company()
       Order = New ArrayList
   End Sub
   
   ''' <summary>
   ''' Casts the enum to an index into attributeNames, so a value outside the 14 defined ones
   ''' throws.
   ''' </summary>
   Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
       Return (attributeNames(attribute))
   End Function
   
   ''' <summary>
   ''' Clears every buffer and null flag so that no value from an earlier fill leaks into a new one.
   ''' </summary>
   Private Sub Initialize()
       Me.resourceManager = Deklarit.Utils.ResourceManager.Instance
       Me.m_RecordCount = 0
       Me.scmdbuf = ""
       m__CompanyIDIsNull = false
       Me.m_CompanyID = 0
       m__CompanyCodeIsNull = false
       Me.m_CompanyCode = ""
       m__CompanyNameIsNull = false
       Me.m_CompanyName = ""
       m__CompanyAddressIsNull = false
       Me.m_CompanyAddress = ""
       m__SuburbIDIsNull = false
       Me.m_SuburbID = 0
       m__SuburbNameIsNull = false
       Me.m_SuburbName = ""
       m__SuburbPostcodeIsNull = false
       Me.m_SuburbPostcode = ""
       m__StateIDIsNull = false
       Me.m_StateID = 0
       m__StateNameIsNull = false
       Me.m_StateName = ""
       m__CompanyTypeDescIsNull = false
       Me.m_CompanyTypeDesc = ""
       m__CompanyTruckRunNoIsNull = false
       Me.m_CompanyTruckRunNo = 0
       m__CompanyDeliveryPriorityIsNull = false
       Me.m_CompanyDeliveryPriority = 0
       m__CompanyCreditDaysIsNull = false
       Me.m_CompanyCreditDays = ""
       m__CompanyInactiveIsNull = false
       Me.m_CompanyInactive = false
       m__CompanyTypeIDIsNull = false
       Me.m_CompanyTypeID = 0
       ' An explicitly set Transaction wins. Otherwise the one stored in the thread's
       ' "_Deklarit_Transaction" slot is taken and kept in Transaction for later calls on this
       ' adapter.
       If (Transaction Is Nothing) Then
           Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDBTransaction)
       End If
   End Sub
   
   Public Enum Attribute
       CompanyID
       CompanyCode
       CompanyName
       CompanyAddress
       SuburbID
       SuburbName
       SuburbPostcode
       StateID
       StateName
       CompanyTypeDesc
       CompanyTruckRunNo
       CompanyDeliveryPriority
       CompanyCreditDays
       CompanyInactive
   End Enum
   
   ''' <summary>
   ''' One sort key for Order. The column expression is copied from attributeNames when the key is
   ''' built, so GetOrderString needs only the string and the ascending flag.
   ''' </summary>
   Public Class OrderAttribute
       
       Public OrderAttributeName As Attribute
       
       Public OrderAttributeAscending As Boolean
       
       Public OrderAttributeString As String
       
       Public Sub New(ByVal Name As Attribute, ByVal Ascending As Boolean)
           Me.OrderAttributeName = Name
           Me.OrderAttributeAscending = Ascending
           Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
       End Sub
       
       ''' <summary>
       ''' Defaults to ascending.
       ''' </summary>
       Public Sub New(ByVal Name As Attribute)
           Me.OrderAttributeName = Name
           Me.OrderAttributeAscending = True
           Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
       End Sub
   End Class
End Class

''' <summary>
''' What callers reach on DeliveryPriorityDetailsDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IDeliveryPriorityDetailsDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  ''' <summary>
  ''' Overloads is needed because IDataAdapter already declares this signature; the adapter's single
  ''' Fill(DataSet) implements both.
  ''' </summary>
  Overloads Function Fill(ByVal dataSet As Global.System.Data.DataSet) As Integer
#End Region
End Interface
