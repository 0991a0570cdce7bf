Option Strict Off

Imports Deklarit.Data
Imports System.Text
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Deklarit.Utils
Imports System
Imports System.Resources
Imports System.Threading



''' <summary>
''' Read-only adapter that turns a car plate and a delivery date into rows of
''' DeliveryDetailsRptViewDataSet.DeliveryDetails by joining DeliveryDetails, Orders, Company,
''' Suburb, State, Delivery and Vehicle. As a MarshalByRefObject it can be called by reference
''' across application domain boundaries.
''' </summary>
Public Class DeliveryDetailsRptViewDataAdapter
  Inherits System.MarshalByRefObject
  Implements System.Data.IDataAdapter, IDeliveryDetailsRptViewDataAdapter

  ''' <summary>
  ''' Target data set of the current fill; every Fill and FillPage overload sets it before rows are
  ''' added through AddRowDeliverydetails.
  ''' </summary>
  Private DeliveryDetailsRptViewSet As DeliveryDetailsRptViewDataSet
  ''' <summary>
  ''' When set, the data query runs on this transaction's connection; Initialize fills it from the
  ''' thread's Deklarit transaction slot if it is still Nothing.
  ''' </summary>
  Private daCurrentTransaction As IDbTransaction
  ''' <summary>
  ''' filterCondition keeps the caller's text as given to Filter, while filterString holds the
  ''' QueryHelper form that is spliced into the WHERE clause.
  ''' </summary>
  Private filterCondition, filterString As String
  Private filterStringCond As String
  ''' <summary>
  ''' ORDER BY text built from orderArray; it is rebuilt at construction and at the start of every
  ''' fill, so edits to Order take effect on the next fill.
  ''' </summary>
  Private orderString As String
  Private orderArray As ArrayList
  ''' <summary>
  ''' Created lazily by GetFillParameters and read by the Fill and FillPage overloads that take no
  ''' car plate or date.
  ''' </summary>
  Private fillDataParameters() As SqlParameter
  Private rowDeliveryDetails As DeliveryDetailsRptViewDataSet.DeliveryDetailsRow
  Private resourceManager As System.Resources.ResourceManager

  #Region "Attribute Constants"
  ''' <summary>
  ''' The members follow the same order as attributeNames and the first eighteen SELECT columns, so
  ''' each member's integer value indexes both; adding or moving a member means changing all three
  ''' together.
  ''' </summary>
  Public Enum Attribute
    DeliveryID
    DeliveryDate
    CarPlate
    DeliveryPriority
    DeliveryInstructions
    OrderID
    OrderAccountID
    OrderCartonCount
    OrderHookCount
    OrderNo
    OrderInstructions
    OrderNote
    CompanyName
    CompanyCreditDays
    CompanyAddress
    SuburbName
    StateName
    SuburbPostcode
  End Enum

  ''' <summary>
  ''' One sort key for Order: the attribute, its direction and the qualified column text looked up
  ''' from attributeNames when the key is built.
  ''' </summary>
  Public Class OrderAttribute
    Public OrderAttributeName As Attribute
    Public OrderAttributeAscending As Boolean
    Public OrderAttributeString As String
    Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
      Me.OrderAttributeName = orderAttributeName
      Me.OrderAttributeAscending = orderAttributeAscending
      Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
    End Sub
    ''' <summary>
    ''' Sort keys built with this overload always sort ascending.
    ''' </summary>
    Public Sub New(ByVal orderAttributeName As Attribute)
      Me.OrderAttributeName = orderAttributeName
      Me.OrderAttributeAscending = True
      Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
    End Sub
  End Class

  ''' <summary>
  ''' Table-alias-qualified column names, indexed by Attribute value; the aliases T1 to T7 must
  ''' match the FROM clauses in executePrivate, where these names end up in ORDER BY.
  ''' </summary>
  Private Shared attributeNames() As String = { _
      "T1.[DeliveryID]" _
      , "T6.[DeliveryDate]" _
      , "T7.[CarPlate]" _
      , "T1.[DeliveryPriority]" _
      , "T1.[DeliveryInstructions]" _
      , "T1.[OrderID]" _
      , "T2.[OrderAccountID]" _
      , "T2.[OrderCartonCount]" _
      , "T2.[OrderHookCount]" _
      , "T2.[OrderNo]" _
      , "T2.[OrderInstructions]" _
      , "T2.[OrderNote]" _
      , "T3.[CompanyName]" _
      , "T3.[CompanyCreditDays]" _
      , "T3.[CompanyAddress]" _
      , "T4.[SuburbName]" _
      , "T5.[StateName]" _
      , "T4.[SuburbPostcode]" _
      }

#End Region

  Public Sub New()
    ' The data store is made once per adapter, on the SQL Server handler and the connection string
    ' from Configuration; Cleanup disposes this same instance.
    dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)
    ' Order begins as an empty list, so the first orderString is empty and rows come back in
    ' whatever order the server returns.
    Init_order_Deliverydetails()
    orderString = GetOrderString(Me.Order)
  End Sub

    Public Property Transaction() As IDbTransaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property


    Public Property Order() As ArrayList
        Get
            Return orderArray
        End Get
        Set(ByVal Value As ArrayList)
            orderArray = Value
        End Set
    End Property

    ''' <summary>
    ''' Order must not be Nothing, since its Count is read. Each key adds its column, and " DESC"
    ''' for descending ones; the first key is preceded by " ORDER BY " and later ones by ", ". For
    ''' CompanyName ascending then OrderNo descending the result is " ORDER BY  T3.[CompanyName],
    ''' T2.[OrderNo] DESC"; an empty list gives "".
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim orderAttr As DeliveryDetailsRptViewDataAdapter.OrderAttribute
        Dim strOrder As String = ""
        Dim strTemp As String = ""

        If ListOrder.Count > 0 Then
            strTemp = " ORDER BY "
        End If

        For Each orderAttr In ListOrder
            If orderAttr.OrderAttributeAscending Then
                strOrder = strOrder & strTemp & " " & orderAttr.OrderAttributeString
            Else
                strOrder = strOrder & strTemp & " " & orderAttr.OrderAttributeString & " DESC"
            End If
            strTemp = ", "
        Next

        Return strOrder
    End Function

  ''' <summary>
  ''' Passthrough is always reported; the setter discards any value it is given.
  ''' </summary>
  Public Property MissingMappingAction() As MissingMappingAction _
     Implements System.Data.IDataAdapter.MissingMappingAction
    Get
      Return Data.MissingMappingAction.Passthrough
    End Get
    Set(ByVal Value As MissingMappingAction)
    End Set
  End Property

  ''' <summary>
  ''' Ignore is always reported; the setter discards any value it is given.
  ''' </summary>
  Public Property MissingSchemaAction() As MissingSchemaAction _
     Implements System.Data.IDataAdapter.MissingSchemaAction
    Get
      Return Data.MissingSchemaAction.Ignore
    End Get
    Set(ByVal Value As MissingSchemaAction)
    End Set
  End Property

  ''' <summary>
  ''' Each call returns a new, empty collection, so mappings added through it are not kept.
  ''' </summary>
  Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection _
     Implements System.Data.IDataAdapter.TableMappings
    Get
      Dim mappings As New Data.Common.DataTableMappingCollection
      Return mappings
    End Get
  End Property

  Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As System.Data.SchemaType) _
       As DataTable() Implements System.Data.IDataAdapter.FillSchema
    Dim dataTables() As DataTable = New DataTable(dataSet.Tables.Count - 1) {}
    dataSet.Tables.CopyTo(dataTables, 0)
    Return dataTables
  End Function


  ''' <summary>
  ''' The adapter only reads; any attempt to write back through it throws.
  ''' </summary>
  Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Update
    Throw New InvalidOperationException
  End Function

  ''' <summary>
  ''' Both parameters are created on the first call and the same array is returned afterwards. Their
  ''' names lack the @ prefix because they are never sent to SQL Server; Fill and FillPage without
  ''' arguments read their Value, so the caller must set both Values before calling them.
  ''' </summary>
  Public Overridable Function GetFillParameters() As System.Data.IDataParameter() _
     Implements System.Data.IDataAdapter.GetFillParameters

    If fillDataParameters Is Nothing Then
      Dim strCarPlateParam As New SqlParameter("strCarPlate", SqlDbType.VarChar)
      Dim dtDeliveryDateParam As New SqlParameter("dtDeliveryDate", SqlDbType.DateTime)

      fillDataParameters = New SqlParameter() { _
          strCarPlateParam, _
          dtDeliveryDateParam}
    End If
    Return fillDataParameters
  End Function

  Dim m_strCarPlate As String

  Dim m_dtDeliveryDate As DateTime

  ''' <summary>
  ''' Fills every matching row: executePrivate gets start row 0 and maxRows -1, which it treats as
  ''' no limit. Initialize runs first and clears the per-row fields, then the arguments and the
  ''' order text are stored for executePrivate. Returns the number of rows added.
  ''' </summary>
  Public Overridable Function Fill(ByVal dataSet As DeliveryDetailsRptViewDataSet, ByVal strCarPlate As String, ByVal dtDeliveryDate As DateTime) As Integer
    DeliveryDetailsRptViewSet = dataSet
    Initialize()
    m_strCarPlate = strCarPlate
    ' Initialize has just reset this field to Date.MinValue, so it must be set after Initialize,
    ' never before.
    m_dtDeliveryDate = Deklarit.Utils.DateTimeUtil.ResetTime(dtDeliveryDate)
    orderString = GetOrderString(Me.Order)
    Dim rowsBefore As Integer = dataSet.DeliveryDetails.Rows.Count
    Try
      executePrivate(0, -1)
    Finally
      Cleanup()
    End Try
    Return dataSet.DeliveryDetails.Rows.Count - rowsBefore
  End Function

  ''' <summary>
  ''' Same steps as Fill, but passes startRow and maxRows through. For startRow 20 and maxRows 10,
  ''' executePrivate asks for the top 30 rows, skips 20 and copies 10. Returns 0 regardless of how
  ''' many rows were added.
  ''' </summary>
  Public Overridable Function FillPage(ByVal dataSet As DeliveryDetailsRptViewDataSet, ByVal strCarPlate As String, ByVal dtDeliveryDate As DateTime, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
    DeliveryDetailsRptViewSet = dataSet
    Initialize()
    m_strCarPlate = strCarPlate
    m_dtDeliveryDate = Deklarit.Utils.DateTimeUtil.ResetTime(dtDeliveryDate)
    orderString = GetOrderString(Me.Order)
    Try
      executePrivate(startRow, maxRows)
    Finally
      Cleanup()
    End Try
    Return 0
  End Function

  ''' <summary>
  ''' Counts matching rows without loading them, so paging callers can size their pages; unlike Fill
  ''' it applies neither Filter nor Transaction.
  ''' </summary>
  Public Overridable Function GetRecordCount(ByVal strCarPlate As String, ByVal dtDeliveryDate As DateTime) As Integer
    Return GetInternalRecordCount(strCarPlate, dtDeliveryDate)
  End Function

  ''' <summary>
  ''' SQL text of the last data query built by executePrivate.
  ''' </summary>
  Dim scmdbuf As String

  ''' <summary>
  ''' Result of the last count; Initialize sets it back to 0.
  ''' </summary>
  Private m_RecordCount As Integer

  ''' <summary>
  ''' Runs on its own read-only connection, which it closes before returning. The date is bound as
  ''' given, without the ResetTime step that Fill applies, so callers must pass the same date value
  ''' they pass to Fill to count the same rows.
  ''' </summary>
  Private Function GetInternalRecordCount(ByVal strCarPlate As String, ByVal dtDeliveryDate As DateTime) As Integer

    connDeliveryDetailsSelect1 = dsDefault.GetReadOnlyConnection()
    DeliveryDetailsSelect1 = Nothing
    Try
    cmDeliveryDetailsSelect1 = connDeliveryDetailsSelect1.GetCommand("SELECT COUNT(*) FROM (((((([DeliveryDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) LEFT JOIN [Suburb] T4 ON T4.[SuburbID] = T3.[SuburbID]) LEFT JOIN [State] T5 ON T5.[StateID] = T3.[StateID]) INNER JOIN [Delivery] T6 ON T6.[DeliveryID] = T1.[DeliveryID]) INNER JOIN [Vehicle] T7 ON T7.[VehicleID] = T6.[VehicleID]) WHERE " & filterString & " (T7.[CarPlate] = @strCarPlate) AND (T6.[DeliveryDate] = @dtDeliveryDate) ", False)

    ' Parameters are added only if the command has none, so a command that already carries them
    ' keeps them and just receives new values.
    If cmDeliveryDetailsSelect1.IDbCommand.Parameters.Count = 0 Then
      cmDeliveryDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@strCarPlate", SqlDbType.VarChar, 50))
      cmDeliveryDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dtDeliveryDate", SqlDbType.DateTime))
    End If
    cmDeliveryDetailsSelect1.SetParameter(0, strCarPlate)
    cmDeliveryDetailsSelect1.SetParameterDateObject(1, dtDeliveryDate)
    cmDeliveryDetailsSelect1.ErrorMask = ErrorMask.ThrowOnError
    ' The count is read from column 0 straight after FetchData, so FetchData must leave the reader
    ' on the single result row.
    DeliveryDetailsSelect1 = cmDeliveryDetailsSelect1.FetchData()

    If DeliveryDetailsSelect1.IsDBNull(0) Then
      m_RecordCount = 0
    Else
      m_RecordCount = DeliveryDetailsSelect1.GetInt32(0)
    End If

    Finally
      If DeliveryDetailsSelect1 IsNot Nothing Then DeliveryDetailsSelect1.Close()
      dsDefault.CloseConnection(connDeliveryDetailsSelect1)
    End Try

    Return m_RecordCount
  End Function

  ''' <summary>
  ''' TryCast gives Nothing for an untyped set, so the If branch is taken only for a typed set;
  ''' it then fills through the parameterless overload, which relies on values
  ''' set through GetFillParameters.
  ''' </summary>
  Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IDeliveryDetailsRptViewDataAdapter.Fill
    DeliveryDetailsRptViewSet = TryCast(dataSet, DeliveryDetailsRptViewDataSet)

    If DeliveryDetailsRptViewSet IsNot Nothing Then
      Return Fill(DeliveryDetailsRptViewSet)
    Else
      DeliveryDetailsRptViewSet = New DeliveryDetailsRptViewDataSet()
      Dim rowsLoaded As Integer = Fill(DeliveryDetailsRptViewSet)
      dataSet.Merge(DeliveryDetailsRptViewSet)
      Return rowsLoaded
    End If

  End Function

  ''' <summary>
  ''' Paged counterpart of Fill(DataSet): a typed set is paged through the fillDataParameters
  ''' values.
  ''' </summary>
  Public Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IDeliveryDetailsRptViewDataAdapter.FillPage
    DeliveryDetailsRptViewSet = TryCast(dataSet, DeliveryDetailsRptViewDataSet)

    If DeliveryDetailsRptViewSet IsNot Nothing Then
      Return FillPage(DeliveryDetailsRptViewSet, startRow, maxRows)
    Else
      DeliveryDetailsRptViewSet = New DeliveryDetailsRptViewDataSet()
      FillPage(DeliveryDetailsRptViewSet, startRow, maxRows)
      dataSet.Merge(DeliveryDetailsRptViewSet)
      Return 0
    End If
    
  End Function

  ''' <summary>
  ''' Per-row buffers: executePrivate reads each column of the current reader row into a value field
  ''' and sets the matching IsNull flag, then copies both into the new data set row.
  ''' </summary>
  Dim m_DeliveryPriority As Short
  Dim m_DeliveryDate As System.DateTime
  Dim m__DeliveryIDIsNull As Boolean
  Dim m__DeliveryDateIsNull As Boolean
  Dim m__CarPlateIsNull As Boolean
  Dim m__DeliveryPriorityIsNull As Boolean
  Dim m__DeliveryInstructionsIsNull As Boolean
  Dim m__OrderIDIsNull As Boolean
  Dim m__OrderAccountIDIsNull As Boolean
  Dim m__OrderCartonCountIsNull As Boolean
  Dim m__OrderHookCountIsNull As Boolean
  Dim m__OrderNoIsNull As Boolean
  Dim m__OrderInstructionsIsNull As Boolean
  Dim m__OrderNoteIsNull As Boolean
  Dim m__CompanyNameIsNull As Boolean
  Dim m__CompanyCreditDaysIsNull As Boolean
  Dim m__CompanyAddressIsNull As Boolean
  Dim m__SuburbNameIsNull As Boolean
  Dim m__StateNameIsNull As Boolean
  Dim m__SuburbPostcodeIsNull As Boolean
  Dim m_DeliveryID As Integer
  Dim m_CarPlate As String
  Dim m_DeliveryInstructions As String
  Dim m_OrderID As Integer
  Dim m_OrderAccountID As String
  Dim m_OrderCartonCount As Integer
  Dim m_OrderHookCount As Integer
  Dim m_OrderNo As String
  Dim m_OrderInstructions As String
  Dim m_OrderNote As String
  Dim m_CompanyName As String
  Dim m_CompanyCreditDays As String
  Dim m_CompanyAddress As String
  Dim m_SuburbName As String
  Dim m_StateName As String
  Dim m_SuburbPostcode As String
  ''' <summary>
  ''' IDs of the joined vehicle, company, suburb and state are read into these fields but have no
  ''' column in the output row.
  ''' </summary>
  Dim m__VehicleIDIsNull As Boolean
  Dim m__CompanyIDIsNull As Boolean
  Dim m__SuburbIDIsNull As Boolean
  Dim m__StateIDIsNull As Boolean
  Dim m_VehicleID As Integer
  Dim m_CompanyID As Integer
  Dim m_SuburbID As Integer
  Dim m_StateID As Integer

  ''' <summary>
  ''' Takes car plate and date from the values in fillDataParameters; the date goes through ToString
  ''' and DateTime.Parse, so it is parsed under the current culture. Throws ArgumentException if
  ''' GetFillParameters was never called.
  ''' </summary>
  Public Overridable Function Fill(ByVal dataSet As DeliveryDetailsRptViewDataSet) As Integer

    If Not fillDataParameters Is Nothing Then
      Return Fill(dataSet, fillDataParameters(0).Value.ToString, DateTime.Parse(fillDataParameters(1).Value.ToString))
    Else
      Throw New ArgumentException
    End If
    Return 0
  End Function

  ''' <summary>
  ''' Paged form of the overload above, with the same requirement that GetFillParameters was called
  ''' and both Values set.
  ''' </summary>
  Public Overridable Function FillPage(ByVal dataSet As DeliveryDetailsRptViewDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

    If Not fillDataParameters Is Nothing Then
      FillPage(dataSet, fillDataParameters(0).Value.ToString, DateTime.Parse(fillDataParameters(1).Value.ToString), startRow, maxRows)
    Else
      Throw New ArgumentException
    End If
    Return 0
  End Function

  ''' <summary>
  ''' Select2 objects serve the data query in executePrivate; Select1 objects serve the count query.
  ''' </summary>
  Dim connDeliveryDetailsSelect2 As Deklarit.Data.ReadOnlyConnection
  Dim cmDeliveryDetailsSelect2 As Deklarit.Data.ReadOnlyCommand
  Dim DeliveryDetailsSelect2 As IDataReader
  Dim connDeliveryDetailsSelect1 As Deklarit.Data.ReadOnlyConnection
  Dim cmDeliveryDetailsSelect1 As Deklarit.Data.ReadOnlyCommand
  Dim DeliveryDetailsSelect1 As IDataReader

  ''' <summary>
  ''' A maxRows below zero means no limit, and maxRows of zero or more caps the rows copied. Paging
  ''' is done on the client: the server returns the first startRow + maxRows rows and the first
  ''' startRow of them are read and dropped. Every call closes its reader and connection and then
  ''' calls Cleanup.
  ''' </summary>
  Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
    Dim l_Counter As Integer


    ' Reading through the transaction's own connection lets the query see that transaction's
    ' uncommitted changes.
    If daCurrentTransaction IsNot Nothing Then
      connDeliveryDetailsSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
    Else
      connDeliveryDetailsSelect2 = dsDefault.GetReadOnlyConnection()
    End If

    If maxRows >= 0 Then

      ' With no rows to skip, TOP equals maxRows; maxRows 0 gives TOP 0 and no rows.
      If startRow = 0 Then
        ' Company, Suburb and State are LEFT JOINed, so an order with no company still appears
        ' with those columns null. filterString goes straight after WHERE and before the fixed
        ' conditions, so it must form valid SQL there; when no filter was ever set it is Nothing,
        ' which & joins as empty text.
        scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[DeliveryID], T6.[DeliveryDate], T7.[CarPlate], T1.[DeliveryPriority], T1.[DeliveryInstructions], T1.[OrderID], T2.[OrderAccountID], T2.[OrderCartonCount], T2.[OrderHookCount], T2.[OrderNo], T2.[OrderInstructions], T2.[OrderNote], T3.[CompanyName], T3.[CompanyCreditDays], T3.[CompanyAddress], T4.[SuburbName], T5.[StateName], T4.[SuburbPostcode], T6.[VehicleID], T2.[CompanyID], T3.[SuburbID], T3.[StateID] FROM (((((([DeliveryDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) LEFT JOIN [Suburb] T4 ON T4.[SuburbID] = T3.[SuburbID]) LEFT JOIN [State] T5 ON T5.[StateID] = T3.[StateID]) INNER JOIN [Delivery] T6 ON T6.[DeliveryID] = T1.[DeliveryID]) INNER JOIN [Vehicle] T7 ON T7.[VehicleID] = T6.[VehicleID]) WHERE " & filterString & " (T7.[CarPlate] = @strCarPlate) AND (T6.[DeliveryDate] = @dtDeliveryDate)" & orderString & ""
      Else
        ' TOP must cover the skipped rows too: startRow 20 and maxRows 10 gives TOP 30.
        scmdbuf = "SELECT TOP " & (startRow + maxRows).ToString() & "  T1.[DeliveryID], T6.[DeliveryDate], T7.[CarPlate], T1.[DeliveryPriority], T1.[DeliveryInstructions], T1.[OrderID], T2.[OrderAccountID], T2.[OrderCartonCount], T2.[OrderHookCount], T2.[OrderNo], T2.[OrderInstructions], T2.[OrderNote], T3.[CompanyName], T3.[CompanyCreditDays], T3.[CompanyAddress], T4.[SuburbName], T5.[StateName], T4.[SuburbPostcode], T6.[VehicleID], T2.[CompanyID], T3.[SuburbID], T3.[StateID] FROM (((((([DeliveryDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) LEFT JOIN [Suburb] T4 ON T4.[SuburbID] = T3.[SuburbID]) LEFT JOIN [State] T5 ON T5.[StateID] = T3.[StateID]) INNER JOIN [Delivery] T6 ON T6.[DeliveryID] = T1.[DeliveryID]) INNER JOIN [Vehicle] T7 ON T7.[VehicleID] = T6.[VehicleID]) WHERE " & filterString & " (T7.[CarPlate] = @strCarPlate) AND (T6.[DeliveryDate] = @dtDeliveryDate)" & orderString & ""
      End If

    Else

      ' Unlimited form, used by Fill, which passes maxRows -1; it has no TOP at all.
      scmdbuf = "SELECT T1.[DeliveryID], T6.[DeliveryDate], T7.[CarPlate], T1.[DeliveryPriority], T1.[DeliveryInstructions], T1.[OrderID], T2.[OrderAccountID], T2.[OrderCartonCount], T2.[OrderHookCount], T2.[OrderNo], T2.[OrderInstructions], T2.[OrderNote], T3.[CompanyName], T3.[CompanyCreditDays], T3.[CompanyAddress], T4.[SuburbName], T5.[StateName], T4.[SuburbPostcode], T6.[VehicleID], T2.[CompanyID], T3.[SuburbID], T3.[StateID] FROM (((((([DeliveryDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) LEFT JOIN [Suburb] T4 ON T4.[SuburbID] = T3.[SuburbID]) LEFT JOIN [State] T5 ON T5.[StateID] = T3.[StateID]) INNER JOIN [Delivery] T6 ON T6.[DeliveryID] = T1.[DeliveryID]) INNER JOIN [Vehicle] T7 ON T7.[VehicleID] = T6.[VehicleID]) WHERE " & filterString & " (T7.[CarPlate] = @strCarPlate) AND (T6.[DeliveryDate] = @dtDeliveryDate)" & orderString & " "
    End If

    cmDeliveryDetailsSelect2 = connDeliveryDetailsSelect2.GetCommand(scmdbuf, False)

    If cmDeliveryDetailsSelect2.IDbCommand.Parameters.Count = 0 Then
      cmDeliveryDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@strCarPlate", SqlDbType.VarChar, 50))
      cmDeliveryDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dtDeliveryDate", SqlDbType.DateTime))
    End If
    cmDeliveryDetailsSelect2.SetParameter(0, m_strCarPlate)
    cmDeliveryDetailsSelect2.SetParameterDateObject(1, m_dtDeliveryDate)
    cmDeliveryDetailsSelect2.ErrorMask = ErrorMask.ThrowOnError
    DeliveryDetailsSelect2 = cmDeliveryDetailsSelect2.FetchData()

    ' The copy loop reads the current row before advancing, so FetchData leaves the reader on the
    ' first row. Each pass here moves forward one row, so after startRow passes the reader is on
    ' row startRow, counting from 0; if the result runs out first, nothing is copied.
    While cmDeliveryDetailsSelect2.HasMoreRows AndAlso startRow > 0
      cmDeliveryDetailsSelect2.HasMoreRows = DeliveryDetailsSelect2.Read()
      startRow = startRow - 1
    End While

    l_Counter = 0

    ' With maxRows -1 the counter, which starts at 0 and only goes up, never equals it, so the
    ' loop ends only when the rows run out.
    While cmDeliveryDetailsSelect2.HasMoreRows AndAlso (l_Counter <> maxRows)

      ' Column indexes 0 to 17 follow the Attribute order and 18 to 21 are the extra ID columns;
      ' changing the SELECT column list means changing these indexes too.
      m_DeliveryID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 0, m__DeliveryIDIsNull)
      m_DeliveryDate = dsDefault.Db.GetDateTime(DeliveryDetailsSelect2, 1, m__DeliveryDateIsNull)
      m_CarPlate = dsDefault.Db.GetString(DeliveryDetailsSelect2, 2, m__CarPlateIsNull)
      m_DeliveryPriority = dsDefault.Db.GetInt16(DeliveryDetailsSelect2, 3, m__DeliveryPriorityIsNull)
      m_DeliveryInstructions = dsDefault.Db.GetString(DeliveryDetailsSelect2, 4, m__DeliveryInstructionsIsNull)
      m_OrderID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 5, m__OrderIDIsNull)
      m_OrderAccountID = dsDefault.Db.GetString(DeliveryDetailsSelect2, 6, m__OrderAccountIDIsNull)
      m_OrderCartonCount = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 7, m__OrderCartonCountIsNull)
      m_OrderHookCount = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 8, m__OrderHookCountIsNull)
      m_OrderNo = dsDefault.Db.GetString(DeliveryDetailsSelect2, 9, m__OrderNoIsNull)
      m_OrderInstructions = dsDefault.Db.GetString(DeliveryDetailsSelect2, 10, m__OrderInstructionsIsNull)
      m_OrderNote = dsDefault.Db.GetString(DeliveryDetailsSelect2, 11, m__OrderNoteIsNull)
      m_CompanyName = dsDefault.Db.GetString(DeliveryDetailsSelect2, 12, m__CompanyNameIsNull)
      m_CompanyCreditDays = dsDefault.Db.GetString(DeliveryDetailsSelect2, 13, m__CompanyCreditDaysIsNull)
      m_CompanyAddress = dsDefault.Db.GetString(DeliveryDetailsSelect2, 14, m__CompanyAddressIsNull)
      m_SuburbName = dsDefault.Db.GetString(DeliveryDetailsSelect2, 15, m__SuburbNameIsNull)
      m_StateName = dsDefault.Db.GetString(DeliveryDetailsSelect2, 16, m__StateNameIsNull)
      m_SuburbPostcode = dsDefault.Db.GetString(DeliveryDetailsSelect2, 17, m__SuburbPostcodeIsNull)
      m_VehicleID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 18, m__VehicleIDIsNull)
      m_CompanyID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 19, m__CompanyIDIsNull)
      m_SuburbID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 20, m__SuburbIDIsNull)
      m_StateID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 21, m__StateIDIsNull)

      ' The order, company, suburb, state, delivery and vehicle columns are read a second time
      ' here, into the same fields from the same columns.
      m_OrderAccountID = dsDefault.Db.GetString(DeliveryDetailsSelect2, 6, m__OrderAccountIDIsNull)
      m_OrderCartonCount = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 7, m__OrderCartonCountIsNull)
      m_OrderHookCount = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 8, m__OrderHookCountIsNull)
      m_OrderNo = dsDefault.Db.GetString(DeliveryDetailsSelect2, 9, m__OrderNoIsNull)
      m_OrderInstructions = dsDefault.Db.GetString(DeliveryDetailsSelect2, 10, m__OrderInstructionsIsNull)
      m_OrderNote = dsDefault.Db.GetString(DeliveryDetailsSelect2, 11, m__OrderNoteIsNull)
      m_CompanyID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 19, m__CompanyIDIsNull)
      m_CompanyName = dsDefault.Db.GetString(DeliveryDetailsSelect2, 12, m__CompanyNameIsNull)
      m_CompanyCreditDays = dsDefault.Db.GetString(DeliveryDetailsSelect2, 13, m__CompanyCreditDaysIsNull)
      m_CompanyAddress = dsDefault.Db.GetString(DeliveryDetailsSelect2, 14, m__CompanyAddressIsNull)
      m_SuburbID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 20, m__SuburbIDIsNull)
      m_StateID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 21, m__StateIDIsNull)
      m_SuburbName = dsDefault.Db.GetString(DeliveryDetailsSelect2, 15, m__SuburbNameIsNull)
      m_SuburbPostcode = dsDefault.Db.GetString(DeliveryDetailsSelect2, 17, m__SuburbPostcodeIsNull)
      m_StateName = dsDefault.Db.GetString(DeliveryDetailsSelect2, 16, m__StateNameIsNull)
      m_DeliveryDate = dsDefault.Db.GetDateTime(DeliveryDetailsSelect2, 1, m__DeliveryDateIsNull)
      m_VehicleID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 18, m__VehicleIDIsNull)
      m_CarPlate = dsDefault.Db.GetString(DeliveryDetailsSelect2, 2, m__CarPlateIsNull)


      ' The new row is detached until AddRowDeliverydetails adds it to the DeliveryDetails table.
      rowDeliveryDetails = DeliveryDetailsRptViewSet.DeliveryDetails.NewDeliveryDetailsRow()

      ' A database null becomes DBNull in the row; otherwise the buffered value is boxed. IIf
      ' evaluates both arms, but each one here is only a field read.
      rowDeliveryDetails("DeliveryID") = IIf(m__DeliveryIDIsNull, DBNull.Value, m_DeliveryID)
      rowDeliveryDetails("DeliveryDate") = IIf(m__DeliveryDateIsNull, DBNull.Value, m_DeliveryDate)
      rowDeliveryDetails("CarPlate") = IIf(m__CarPlateIsNull, DBNull.Value, m_CarPlate)
      rowDeliveryDetails("DeliveryPriority") = IIf(m__DeliveryPriorityIsNull, DBNull.Value, m_DeliveryPriority)
      rowDeliveryDetails("DeliveryInstructions") = IIf(m__DeliveryInstructionsIsNull, DBNull.Value, m_DeliveryInstructions)
      rowDeliveryDetails("OrderID") = IIf(m__OrderIDIsNull, DBNull.Value, m_OrderID)
      rowDeliveryDetails("OrderAccountID") = IIf(m__OrderAccountIDIsNull, DBNull.Value, m_OrderAccountID)
      rowDeliveryDetails("OrderCartonCount") = IIf(m__OrderCartonCountIsNull, DBNull.Value, m_OrderCartonCount)
      rowDeliveryDetails("OrderHookCount") = IIf(m__OrderHookCountIsNull, DBNull.Value, m_OrderHookCount)
      rowDeliveryDetails("OrderNo") = IIf(m__OrderNoIsNull, DBNull.Value, m_OrderNo)
      rowDeliveryDetails("OrderInstructions") = IIf(m__OrderInstructionsIsNull, DBNull.Value, m_OrderInstructions)
      rowDeliveryDetails("OrderNote") = IIf(m__OrderNoteIsNull, DBNull.Value, m_OrderNote)
      rowDeliveryDetails("CompanyName") = IIf(m__CompanyNameIsNull, DBNull.Value, m_CompanyName)
      rowDeliveryDetails("CompanyCreditDays") = IIf(m__CompanyCreditDaysIsNull, DBNull.Value, m_CompanyCreditDays)
      rowDeliveryDetails("CompanyAddress") = IIf(m__CompanyAddressIsNull, DBNull.Value, m_CompanyAddress)
      rowDeliveryDetails("SuburbName") = IIf(m__SuburbNameIsNull, DBNull.Value, m_SuburbName)
      rowDeliveryDetails("StateName") = IIf(m__StateNameIsNull, DBNull.Value, m_StateName)
      rowDeliveryDetails("SuburbPostcode") = IIf(m__SuburbPostcodeIsNull, DBNull.Value, m_SuburbPostcode)

      ' Adds the row and marks it unchanged.
      AddRowDeliverydetails()

      l_Counter = l_Counter + 1

      ' Advancing here, after the copy, is what sets HasMoreRows for the next loop test.
      cmDeliveryDetailsSelect2.HasMoreRows = DeliveryDetailsSelect2.Read()

    End While

    DeliveryDetailsSelect2.Close()
    dsDefault.CloseConnection(connDeliveryDetailsSelect2)

    ' Disposes the DataStore made in the constructor; the Fill and FillPage overloads with car
    ' plate and date call Cleanup again in their Finally blocks.
    Cleanup()
  End Sub

  Dim dsDefault As Deklarit.Data.DataStore

  Protected Sub Cleanup()
    dsDefault.Dispose()
  End Sub

  ''' <summary>
  ''' AcceptChanges leaves each added row in the Unchanged state, so the data set holds no pending
  ''' inserts after a fill.
  ''' </summary>
  Private Sub AddRowDeliverydetails()
    DeliveryDetailsRptViewSet.DeliveryDetails.AddDeliveryDetailsRow(rowDeliveryDetails)
    rowDeliveryDetails.AcceptChanges()
  End Sub

  ''' <summary>
  ''' Setting the filter recomputes filterString at once through QueryHelper.AddFilterString; the
  ''' getter returns the text as it was given.
  ''' </summary>
  Public Property Filter() As String Implements IDeliveryDetailsRptViewDataAdapter.Filter
    Get
      Return filterCondition
    End Get
    Set(ByVal Value As String)
      filterCondition = Value
      filterString = QueryHelper.AddFilterString(filterCondition)
    End Set
  End Property


  Private Sub Init_order_Deliverydetails()
    Me.Order = New ArrayList()
  End Sub

  ''' <summary>
  ''' Resets the stored arguments, the count, the SQL text and every per-row buffer before each
  ''' fill, so no value from an earlier fill remains.
  ''' </summary>
  Private Sub Initialize()
    resourceManager = Deklarit.Utils.ResourceManager.Instance
    m_strCarPlate = ""
    m_dtDeliveryDate = Date.MinValue
    m_RecordCount = 0
    scmdbuf = ""
    m__DeliveryIDIsNull = False
    m_DeliveryID = 0
    m__DeliveryDateIsNull = False
    m_DeliveryDate = DateTime.MinValue
    m__CarPlateIsNull = False
    m_CarPlate = ""
    m__DeliveryPriorityIsNull = False
    m_DeliveryPriority = 0
    m__DeliveryInstructionsIsNull = False
    m_DeliveryInstructions = ""
    m__OrderIDIsNull = False
    m_OrderID = 0
    m__OrderAccountIDIsNull = False
    m_OrderAccountID = ""
    m__OrderCartonCountIsNull = False
    m_OrderCartonCount = 0
    m__OrderHookCountIsNull = False
    m_OrderHookCount = 0
    m__OrderNoIsNull = False
    m_OrderNo = ""
    m__OrderInstructionsIsNull = False
    m_OrderInstructions = ""
    m__OrderNoteIsNull = False
    m_OrderNote = ""
    m__CompanyNameIsNull = False
    m_CompanyName = ""
    m__CompanyCreditDaysIsNull = False
    m_CompanyCreditDays = ""
    m__CompanyAddressIsNull = False
    m_CompanyAddress = ""
    m__SuburbNameIsNull = False
    m_SuburbName = ""
    m__StateNameIsNull = False
    m_StateName = ""
    m__SuburbPostcodeIsNull = False
    m_SuburbPostcode = ""
    m__VehicleIDIsNull = False
    m_VehicleID = 0
    m__CompanyIDIsNull = False
    m_CompanyID = 0
    m__SuburbIDIsNull = False
    m_SuburbID = 0
    m__StateIDIsNull = False
    m_StateID = 0
    ' An explicitly set Transaction is kept; otherwise the one stored in the thread's
    ' "_Deklarit_Transaction" named data slot is used, which may be Nothing.
    If (Me.Transaction Is Nothing) Then
      Me.Transaction = DirectCast(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
    End If
  End Sub

  ''' <summary>
  ''' Returns the qualified column text for an attribute, the same text OrderAttribute uses for
  ''' sorting.
  ''' </summary>
  Public Shared Function GetAttributeName(ByVal attribute As DeliveryDetailsRptViewDataAdapter.Attribute) As String
    Return DeliveryDetailsRptViewDataAdapter.attributeNames(attribute)
  End Function

End Class

''' <summary>
''' What callers reach on DeliveryDetailsRptViewDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IDeliveryDetailsRptViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Property Filter() As String
#End Region
End Interface
