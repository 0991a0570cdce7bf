Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Utils

''' <summary>
''' Runs the suburb name search into a typed dataset, either all matches or one page, and counts the
''' matches. Each fill resets the per-call state, rebuilds the ORDER BY text from Order, builds the
''' select text, and then copies reader rows into the Suburb table.
''' </summary>
Public Class SuburbSearchDataAdapter
  Inherits MarshalByRefObject
  Implements ISuburbSearchDataAdapter, System.Data.IDataAdapter

  ''' <summary>
  ''' The typed dataset that the current fill writes into. The public Fill overloads set it before
  ''' executePrivate reads it, so executePrivate must not be called on its own before a fill has set
  ''' it.
  ''' </summary>
  Private SuburbSearchSet As SuburbSearchDataSet
  Public Property Transaction() As System.Data.IDbTransaction
    Get
      Return daCurrentTransaction
    End Get
    Set(ByVal Value As System.Data.IDbTransaction)
      daCurrentTransaction = Value
    End Set
  End Property
  Private daCurrentTransaction As System.Data.IDbTransaction

  ''' <summary>
  ''' filterString holds the text made from Filter. It is joined in front of the name condition in
  ''' every select that executePrivate builds. Until Filter is set it is Nothing, which VB
  ''' concatenates as an empty string.
  ''' </summary>
  Private filterCondition As String
  Private filterString As String
  Private filterStringCond As String
  Private orderString As String

  Private orderArray As ArrayList
  ''' <summary>
  ''' The list of OrderAttribute items that sets the sort order. Changes take effect on the next
  ''' Fill or FillPage, because both rebuild orderString from this list.
  ''' </summary>
  Public Property Order() As ArrayList
    Get
      Return orderArray
    End Get
    Set(ByVal Value As ArrayList)
      orderArray = Value
    End Set
  End Property
  ''' <summary>
  ''' Builds an ORDER BY clause from the list. For SuburbName ascending and SuburbPostcode
  ''' descending the result is " ORDER BY  [SuburbName],  [SuburbPostcode] DESC". An empty list
  ''' gives "", so no sort is applied.
  ''' </summary>
  Public Overloads Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
    Dim OrderAttributeList As String = ""
    Dim prefix As String = ""
    If ListOrder.Count > 0 Then
      prefix = " ORDER BY "
    End If
    Dim att As OrderAttribute
    For Each att In ListOrder
      If att.OrderAttributeAscending Then
        OrderAttributeList = OrderAttributeList & prefix & " " & att.OrderAttributeString
      Else
        OrderAttributeList = OrderAttributeList & prefix & " " & att.OrderAttributeString & " DESC"
      End If
      ' Only the first item gets the ORDER BY keyword; every later item is joined with a comma.
      prefix = ", "
    Next att
    Return OrderAttributeList
  End Function
  ''' <summary>
  ''' Indexed by the Attribute value, so this array must list the columns in the same order as the
  ''' enum.
  ''' </summary>
  Private Shared attributeNames() As String = {"[SuburbID]", "[SuburbName]", "[SuburbPostcode]"}
  Public Enum Attribute
    SuburbID
    SuburbName
    SuburbPostcode
  End Enum
  Public Class OrderAttribute
    Public OrderAttributeName As Attribute
    Public OrderAttributeAscending As Boolean
    Public OrderAttributeString As String
    Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
      Me.OrderAttributeName = orderAttributeName
      Me.OrderAttributeAscending = orderAttributeAscending
      Me.OrderAttributeString = attributeNames(OrderAttributeName)
    End Sub
    Public Sub New(ByVal orderAttributeName As Attribute)
      Me.OrderAttributeName = orderAttributeName
      Me.OrderAttributeAscending = True
      Me.OrderAttributeString = attributeNames(OrderAttributeName)
    End Sub
  End Class
  ''' <summary>
  ''' Sorts by SuburbName ascending until Order is replaced.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    Init_order_Suburb()
    orderString = GetOrderString(Order)
  End Sub
  Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements IDataAdapter.MissingMappingAction
    Get
      ' Not implemented in our environment
      Return MissingMappingAction.Passthrough
    End Get
    Set(ByVal Value As System.Data.MissingMappingAction)
      ' Changes to the MissingMappingAction have no effect
    End Set
  End Property
  Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
    Get
      ' Not implemented in our environment
      Return MissingSchemaAction.Ignore
    End Get
    Set(ByVal Value As System.Data.MissingSchemaAction)
      ' Changes to the MissingSchemaAction have no effect
    End Set
  End Property
  Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements IDataAdapter.TableMappings
    Get
      ' Not implemented in our environment
      Return New System.Data.Common.DataTableMappingCollection
    End Get
  End Property
  Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements IDataAdapter.FillSchema
    Dim dataTableArray(dataSet.Tables.Count - 1) As DataTable
    dataSet.Tables.CopyTo(dataTableArray, 0)
    Return dataTableArray
  End Function
  ''' <summary>
  ''' The adapter only reads; saving changes is not supported.
  ''' </summary>
  Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements IDataAdapter.Update
    Throw New InvalidOperationException
  End Function
  Private fillDataParameters As SqlParameter()
  ''' <summary>
  ''' Creates the single search-text parameter the first time it is called. The Fill and FillPage
  ''' overloads that take no search text read its Value, so a caller must get this array and set
  ''' Value before calling them.
  ''' </summary>
  Public Overridable Function GetFillParameters() As System.Data.IDataParameter() Implements IDataAdapter.GetFillParameters
    If fillDataParameters Is Nothing Then
      fillDataParameters = New SqlParameter() {New SqlParameter("txtSearchSuburb", SqlDbType.VarChar)}
    End If
    Return fillDataParameters
  End Function
  ''' <summary>
  ''' Fills every match. The -1 row limit never equals the row counter in executePrivate, so no
  ''' limit applies. The return value is the number of rows added.
  ''' </summary>
  Public Overridable Overloads Function Fill(ByVal dataSet As SuburbSearchDataSet, ByVal txtSearchSuburb As String) As Integer Implements ISuburbSearchDataAdapter.Fill
    SuburbSearchSet = dataSet
    Me.Initialize()
    Me.m_txtSearchSuburb = txtSearchSuburb
    orderString = GetOrderString(Order)
    Dim rowsBefore As Integer = dataSet.Suburb.Rows.Count
    Try
      executePrivate(0, -1)
    Finally
      Me.Cleanup()
    End Try
    Return dataSet.Suburb.Rows.Count - rowsBefore
  End Function
  ''' <summary>
  ''' startRow is the number of matching rows to skip and maxRows is the page size. Both are counted
  ''' in the current sort order.
  ''' </summary>
  Public Overridable Overloads Function FillPage(ByVal dataSet As SuburbSearchDataSet, ByVal txtSearchSuburb As String, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements ISuburbSearchDataAdapter.FillPage
    SuburbSearchSet = dataSet
    Me.Initialize()
    Me.m_txtSearchSuburb = txtSearchSuburb
    orderString = GetOrderString(Order)
    Try
      executePrivate(startRow, maxRows)
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function
  Public Overridable Function GetRecordCount(ByVal txtSearchSuburb As String) As Integer
    ' This function returns record count.
    Return GetInternalRecordCount(txtSearchSuburb)
  End Function
  ''' <summary>
  ''' Counts with its own select, with the same Filter text as the fill. It does not use Transaction.
  ''' </summary>
  Private Function GetInternalRecordCount(ByVal txtSearchSuburb As String) As Integer
    connSuburbSelect1 = dsDefault.GetReadOnlyConnection()
    cmSuburbSelect1 = connSuburbSelect1.GetCommand("SELECT COUNT(*) FROM [Suburb] WHERE " + filterString + " [SuburbName] like '%' + @txtSearchSuburb + '%' ", False)
    If cmSuburbSelect1.IDbCommand.Parameters.Count = 0 Then
      cmSuburbSelect1.IDbCommand.Parameters.Add(New SqlParameter("@txtSearchSuburb", SqlDbType.VarChar, 50))
    End If
    ' Trailing spaces are removed and the text is padded with % to 50 characters. "North" becomes
    ' "North" followed by 45 % signs, and since % is a LIKE wildcard the padding matches anything.
    m_txtSearchSuburbPattern = StringUtil.PadRight( _
    StringUtil.RTrim(txtSearchSuburb), 50, "%")
    cmSuburbSelect1.SetParameter(0, m_txtSearchSuburbPattern)
    ' A search with no matches still succeeds. COUNT(*) then gives 0.
    cmSuburbSelect1.ErrorMask = ErrorMask.NoRowsIsSuccess
    SuburbSelect1 = Nothing
    Try
    SuburbSelect1 = cmSuburbSelect1.FetchData()
    ' A null first column is read as a count of 0.
    If SuburbSelect1.IsDBNull(0) Then
      m_RecordCount = 0
    Else
      m_RecordCount = SuburbSelect1.GetInt32(0)
    End If
    Finally
    If Not SuburbSelect1 Is Nothing Then SuburbSelect1.Close()
    dsDefault.CloseConnection(connSuburbSelect1)
    End Try
    Return m_RecordCount
  End Function
  ''' <summary>
  ''' Entry point for the IDataAdapter interface. A typed dataset is filled directly. Otherwise a
  ''' new typed set is filled and merged into the given one. Either way the search text comes from
  ''' GetFillParameters.
  ''' </summary>
  Public Overridable Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements IDataAdapter.Fill, ISuburbSearchDataAdapter.Fill
    ' Backward compatibility
    SuburbSearchSet = TryCast(dataSet, SuburbSearchDataSet)
    If Not SuburbSearchSet Is Nothing Then
      Return Fill(SuburbSearchSet)
    End If
    SuburbSearchSet = New SuburbSearchDataSet
    Dim rowsLoaded As Integer = Fill(SuburbSearchSet)
    dataSet.Merge(SuburbSearchSet)
    Return rowsLoaded
  End Function
  Public Overridable Overloads Function FillPage(ByVal dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
    ' Implementation of the Fill method for pages
    SuburbSearchSet = TryCast(dataSet, SuburbSearchDataSet)
    If Not SuburbSearchSet Is Nothing Then
      Return FillPage(SuburbSearchSet, startRow, maxRows)
    End If
    SuburbSearchSet = New SuburbSearchDataSet
    FillPage(SuburbSearchSet, startRow, maxRows)
    dataSet.Merge(SuburbSearchSet)
    Return 0
  End Function
  ''' <summary>
  ''' Takes the search text from the parameter made by GetFillParameters. If that method was never
  ''' called, this throws ArgumentException.
  ''' </summary>
  Public Overridable Overloads Function Fill(ByVal dataSet As SuburbSearchDataSet) As Integer
    If Not fillDataParameters Is Nothing Then
      Return Fill(dataSet, fillDataParameters(0).Value.ToString)
    Else
      Throw New ArgumentException
    End If
    Return 0
  End Function
  Public Overridable Overloads Function FillPage(ByVal dataSet As SuburbSearchDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
    If Not fillDataParameters Is Nothing Then
      FillPage(dataSet, fillDataParameters(0).Value.ToString, startRow, maxRows)
    Else
      Throw New ArgumentException
    End If
    Return 0
  End Function
  ''' <summary>
  ''' Sets the default sort: suburb name ascending.
  ''' </summary>
  Private Sub Init_order_Suburb()
    Order = New ArrayList
    Order.Add(New OrderAttribute(Attribute.SuburbName, True))
  End Sub
  Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
    Return attributeNames(CInt(attribute))
  End Function
  Private rowSuburb As SuburbSearchDataSet.SuburbRow
  Private m_RecordCount As Integer
  Private m_SuburbID As Integer
  Private scmdbuf As String
  Private m__SuburbIDIsNull As Boolean
  Private m__SuburbNameIsNull As Boolean
  Private m__SuburbPostcodeIsNull As Boolean
  Private m_txtSearchSuburb As String
  Private m_txtSearchSuburbPattern As String
  Private m_SuburbName As String
  Private m_SuburbPostcode As String
  ''' <summary>
  ''' The data store is created once, when the adapter is constructed, from the configured
  ''' connection string.
  ''' </summary>
  Private dsDefault As DataStore = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
  Private resourceManager As System.Resources.ResourceManager
  Private connSuburbSelect1 As ReadOnlyConnection
  Private cmSuburbSelect1 As ReadOnlyCommand
  Private SuburbSelect1 As System.Data.IDataReader

  Private connSuburbSelect2 As ReadOnlyConnection
  Private cmSuburbSelect2 As ReadOnlyCommand
  Private SuburbSelect2 As System.Data.IDataReader
  ''' <summary>
  ''' Runs the search select and adds each returned row to SuburbSearchSet. A non-negative maxRows
  ''' limits the rows by TOP, and startRow above 0 switches to a nested select that skips earlier
  ''' rows.
  ''' </summary>
  Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
    Dim i As Integer
    ' When a transaction is set, the select runs on that transaction's connection, so it can see
    ' uncommitted work in that transaction. Otherwise it takes a separate read-only connection.
    If Not (daCurrentTransaction Is Nothing) Then
      connSuburbSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
    Else
      connSuburbSelect2 = dsDefault.GetReadOnlyConnection()
    End If
    ' maxRows of -1 means no limit. maxRows of 0 still builds a TOP 0 select.
    If maxRows >= 0 Then
      If startRow = 0 Then
        scmdbuf = "SELECT TOP " + maxRows.ToString() + "  [SuburbID], [SuburbName], [SuburbPostcode] FROM [Suburb] WHERE " + filterString + " [SuburbName] like '%' + @txtSearchSuburb + '%'" + orderString + ""
      Else
        ' For startRow 20 and maxRows 10, the innermost select takes the first 20 matching IDs in
        ' sort order. The middle select takes the next 10 IDs that are not among them, and the
        ' outer select returns those rows sorted again. The skip depends on SuburbID being unique.
        scmdbuf = "SELECT [SuburbID], [SuburbName], [SuburbPostcode] FROM [Suburb] WHERE [SuburbID] IN ( SELECT TOP " + maxRows.ToString() + " [SuburbID]  FROM [Suburb] WHERE " + filterString + " [SuburbName] like '%' + @txtSearchSuburb + '%' AND [SuburbID] NOT IN ( SELECT TOP " + startRow.ToString() + " [SuburbID]  FROM [Suburb] WHERE " + filterString + " [SuburbName] like '%' + @txtSearchSuburb + '%'" + orderString + ")" + orderString + ")" + orderString + ""
      End If
    Else
      scmdbuf = "SELECT [SuburbID], [SuburbName], [SuburbPostcode] FROM [Suburb] WHERE " + filterString + " [SuburbName] like '%' + @txtSearchSuburb + '%'" + orderString + " "
    End If
    cmSuburbSelect2 = connSuburbSelect2.GetCommand(scmdbuf, False)
    If cmSuburbSelect2.IDbCommand.Parameters.Count = 0 Then
      cmSuburbSelect2.IDbCommand.Parameters.Add(New SqlParameter("@txtSearchSuburb", SqlDbType.VarChar, 50))
    End If
    ' Uses the same % padding as the count, so a blank search text matches every suburb name.
    m_txtSearchSuburbPattern = StringUtil.PadRight( _
    StringUtil.RTrim(m_txtSearchSuburb), 50, "%")
    cmSuburbSelect2.SetParameter(0, m_txtSearchSuburbPattern)
    cmSuburbSelect2.ErrorMask = ErrorMask.NoRowsIsSuccess
    SuburbSelect2 = cmSuburbSelect2.FetchData()
    i = 0
    ' Stops when the reader runs out or when the page size is reached. Because the counter starts
    ' at 0, a limit of -1 is never reached.
    While cmSuburbSelect2.HasMoreRows AndAlso (i <> maxRows)
      m_SuburbID = dsDefault.Db.GetInt32(SuburbSelect2, 0, m__SuburbIDIsNull)
      m_SuburbName = dsDefault.Db.GetString(SuburbSelect2, 1, m__SuburbNameIsNull)
      m_SuburbPostcode = dsDefault.Db.GetString(SuburbSelect2, 2, m__SuburbPostcodeIsNull)
      rowSuburb = SuburbSearchSet.Suburb.NewSuburbRow()
      ' Each Is-Null flag is set by the DataStore read of that column. A null column is stored as
      ' DBNull rather than as the 0 or "" default.
      rowSuburb.Item("SuburbID") = IIf(m__SuburbIDIsNull, DBNull.Value, m_SuburbID)
      rowSuburb.Item("SuburbName") = IIf(m__SuburbNameIsNull, DBNull.Value, m_SuburbName)
      rowSuburb.Item("SuburbPostcode") = IIf(m__SuburbPostcodeIsNull, DBNull.Value, m_SuburbPostcode)
      AddRowSuburb()
      i = i + 1
      cmSuburbSelect2.HasMoreRows = SuburbSelect2.Read()
    End While
    SuburbSelect2.Close()
    dsDefault.CloseConnection(connSuburbSelect2)
    Cleanup()
  End Sub
  Protected Sub Cleanup()
    dsDefault.Dispose()
  End Sub
  ''' <summary>
  ''' Marks each added row as unchanged, so the filled dataset holds no pending inserts.
  ''' </summary>
  Private Sub AddRowSuburb()
    SuburbSearchSet.Suburb.AddSuburbRow(rowSuburb)
    rowSuburb.AcceptChanges()
  End Sub
  ''' <summary>
  ''' Setting Filter turns the condition into filterString at once, through QueryHelper. It affects
  ''' every later select, but not GetRecordCount.
  ''' </summary>
  Public Property Filter() As String
    Get
      Return filterCondition
    End Get
    Set(ByVal Value As String)
      filterCondition = Value
      filterString = QueryHelper.AddFilterString(filterCondition)
    End Set
  End Property
  ''' <summary>
  ''' Resets the per-call values before each fill. If no transaction was set, it takes one from the
  ''' thread data slot "_Deklarit_Transaction", so a transaction opened on this thread can be shared
  ''' without passing it in.
  ''' </summary>
  Private Sub Initialize()
    resourceManager = Deklarit.Utils.ResourceManager.Instance
    m_txtSearchSuburb = ""
    m_txtSearchSuburbPattern = ""
    m_RecordCount = 0
    scmdbuf = ""
    m__SuburbIDIsNull = False
    m_SuburbID = 0
    m__SuburbNameIsNull = False
    m_SuburbName = ""
    m__SuburbPostcodeIsNull = False
    m_SuburbPostcode = ""
    If Transaction Is Nothing Then
      Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), System.Data.IDbTransaction)
    End If
  End Sub
End Class
''' <summary>
''' Gives a forward-only reader over the same search. Open creates the store and connection, and
''' Dispose or Close releases them. The caller must dispose this object after reading.
''' </summary>
Public Class SuburbSearchDataReader
  Implements IDisposable
  Private filterCondition As String
  Private filterString As String
  Private filterStringCond As String
  Private orderString As String

  Private orderArray As ArrayList
  Public Property Order() As ArrayList
    Get
      Return orderArray
    End Get
    Set(ByVal Value As ArrayList)
      orderArray = Value
    End Set
  End Property
  Public Overloads Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
    Dim OrderAttributeList As String = ""
    Dim prefix As String = ""
    If ListOrder.Count > 0 Then
      prefix = " ORDER BY "
    End If
    Dim att As OrderAttribute
    For Each att In ListOrder
      If att.OrderAttributeAscending Then
        OrderAttributeList = OrderAttributeList & prefix & " " & att.OrderAttributeString
      Else
        OrderAttributeList = OrderAttributeList & prefix & " " & att.OrderAttributeString & " DESC"
      End If
      prefix = ", "
    Next att
    Return OrderAttributeList
  End Function
  Private Shared attributeNames() As String = {"[SuburbID]", "[SuburbName]", "[SuburbPostcode]"}
  Public Enum Attribute
    SuburbID
    SuburbName
    SuburbPostcode
  End Enum
  Public Class OrderAttribute
    Public OrderAttributeName As Attribute
    Public OrderAttributeAscending As Boolean
    Public OrderAttributeString As String
    Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
      Me.OrderAttributeName = orderAttributeName
      Me.OrderAttributeAscending = orderAttributeAscending
      Me.OrderAttributeString = attributeNames(OrderAttributeName)
    End Sub
    Public Sub New(ByVal orderAttributeName As Attribute)
      Me.OrderAttributeName = orderAttributeName
      Me.OrderAttributeAscending = True
      Me.OrderAttributeString = attributeNames(OrderAttributeName)
    End Sub
  End Class
  ''' <summary>
  ''' Guards Dispose so that calling it a second time does nothing.
  ''' </summary>
  Private m_Disposed As Boolean
  Private dsDefault As DataStore
  Private connDefault As ReadWriteConnection
  Private cmSuburbSelect3 As ReadWriteCommand
  Private SuburbSelect3 As System.Data.IDataReader
  Private m_txtSearchSuburbPattern As String
  Public Sub New()
    MyBase.New()
    Init_order_Suburb()
    orderString = GetOrderString(Order)
  End Sub
  ''' <summary>
  ''' Each Open creates a fresh data store and rebuilds the ORDER BY text from Order.
  ''' </summary>
  Private Sub init_reader()
    If dsDefault IsNot Nothing Then Dispose()
    Initialize()
    orderString = GetOrderString(Order)
    dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
    m_Disposed = False
  End Sub
  Public Function Open(ByVal txtSearchSuburb As String) As System.Data.IDataReader
    init_reader()
    connDefault = dsDefault.GetReadWriteConnection()
    ' This select honours Filter and Order but not a transaction: it always uses its own
    ' read-write connection.
    cmSuburbSelect3 = connDefault.GetCommand("SELECT [SuburbID], [SuburbName], [SuburbPostcode] FROM [Suburb] WHERE " + filterString + "  [SuburbName] like '%' + @txtSearchSuburb + '%'" + orderString + "  ", False)
    If cmSuburbSelect3.IDbCommand.Parameters.Count = 0 Then
      cmSuburbSelect3.IDbCommand.Parameters.Add(New SqlParameter("@txtSearchSuburb", SqlDbType.VarChar, 50))
    End If
    ' The search text is trimmed and padded with % to 50 characters, the same way as in the
    ' adapter.
    m_txtSearchSuburbPattern = StringUtil.PadRight( _
    StringUtil.RTrim(txtSearchSuburb), 50, "%")
    cmSuburbSelect3.SetParameter(0, m_txtSearchSuburbPattern)
    cmSuburbSelect3.ErrorMask = ErrorMask.NoRowsIsSuccess
    ' CloseConnection means that closing the returned reader also closes its connection. The
    ' reader must stay open while the caller reads it.
    SuburbSelect3 = cmSuburbSelect3.ExecuteReader(System.Data.CommandBehavior.CloseConnection)
    Return SuburbSelect3
  End Function
  ''' <summary>
  ''' Closes the reader, then the connection, then disposes the store. The nested Finally blocks
  ''' make sure each later step still runs if an earlier one throws.
  ''' </summary>
  Public Sub Dispose() Implements IDisposable.Dispose
    If Not m_Disposed Then
      m_Disposed = True
      Try
        If SuburbSelect3 IsNot Nothing Then SuburbSelect3.Close()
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
  ''' <summary>
  ''' Sets the default sort: suburb name ascending.
  ''' </summary>
  Private Sub Init_order_Suburb()
    Order = New ArrayList
    Order.Add(New OrderAttribute(Attribute.SuburbName, True))
  End Sub
  Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
    Return attributeNames(CInt(attribute))
  End Function
  Protected Sub Cleanup()
    If dsDefault IsNot Nothing Then dsDefault.Dispose()
  End Sub
  ''' <summary>
  ''' Clears the disposed flag so that a new Open can be disposed again.
  ''' </summary>
  Private Sub Initialize()
    m_Disposed = False
    m_txtSearchSuburbPattern = ""
  End Sub
  ''' <summary>
  ''' Setting Filter converts the condition through QueryHelper. The result is placed ahead of the
  ''' name condition in the next Open.
  ''' </summary>
  Public Property Filter() As String
    Get
      Return filterCondition
    End Get
    Set(ByVal Value As String)
      filterCondition = Value
      filterString = QueryHelper.AddFilterString(filterCondition)
    End Set
  End Property
End Class

''' <summary>
''' What callers reach on SuburbSearchDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ISuburbSearchDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As SuburbSearchDataSet, ByVal txtSearchSuburb As String) As Integer
  Function FillPage(ByVal dataSet As SuburbSearchDataSet, ByVal txtSearchSuburb As String, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
