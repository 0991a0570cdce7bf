Imports System.Data.SqlClient
Imports System.Globalization
Imports Deklarit.Data

''' <summary>
''' Base of the read-only report adapters behind the DeliveryRptView, OrderListRptView,
''' OrderRptView, PickingSlipView and PriceChangeReasonRptView grids: the IDataAdapter members, and
''' the fill that copies a page of a query's rows into the one table of the report's DataSet. As a
''' MarshalByRefObject it can be called by reference across application domain boundaries.
''' </summary>
Public MustInherit Class ReportViewDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter

    ''' <summary>
    ''' The order lines with their product, product type, packaging, order and company: the FROM
    ''' clause of the OrdersDetails reports. The INNER JOINs drop lines whose product, type,
    ''' packaging or order is missing; the LEFT JOIN keeps orders without a company.
    ''' </summary>
    Protected Const OrderLinesFrom As String = " FROM ((((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [ProductType] T3 ON T3.[ProductTypeID] = T2.[ProductTypeID]) INNER JOIN [ProductPackaging] T4 ON T4.[ProductPackagingID] = T2.[ProductPackagingID]) INNER JOIN [Orders] T5 ON T5.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T6 ON T6.[CompanyID] = T5.[CompanyID])"

    ''' <summary>
    ''' The line total, as the report adapters work it out: weight times unit price for a line
    ''' priced by weight, otherwise quantity times unit price.
    ''' </summary>
    Protected Const ItemTotalPriceColumn As String = "CASE WHEN T1.[OrderItemWeightBased] = 1 THEN T1.[OrderItemWeight] * T1.[ItemUnitPrice] ELSE T1.[OrderItemQuantity] * T1.[ItemUnitPrice] END AS [ItemTotalPrice]"

    ''' <summary>
    ''' Named like the fill arguments, without the @ prefix, because they are never sent to the
    ''' server; Fill(DataSet) fills with their Values, which the caller sets first.
    ''' </summary>
    Private ReadOnly fillDataParameters() As SqlParameter

    Protected Sub New(ByVal ParamArray fillParameters() As SqlParameter)
        fillDataParameters = fillParameters
    End Sub

    ''' <summary>
    ''' Passthrough is always reported; the setter discards any value it is given.
    ''' </summary>
    Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            Return Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As MissingMappingAction)
        End Set
    End Property

    ''' <summary>
    ''' Ignore is always reported; the setter discards any value it is given.
    ''' </summary>
    Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            Return Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As MissingSchemaAction)
        End Set
    End Property

    ''' <summary>
    ''' Each call returns a new, empty collection, so mappings added through it are not kept.
    ''' </summary>
    Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            Return New Common.DataTableMappingCollection()
        End Get
    End Property

    ''' <summary>
    ''' Returns the data set's own tables without reading any schema from the database.
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
        Dim dataTables(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(dataTables, 0)
        Return dataTables
    End Function

    ''' <summary>
    ''' The adapter only reads; any attempt to write back through it throws.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update
        Throw New InvalidOperationException()
    End Function

    Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
        Return fillDataParameters
    End Function

    ''' <summary>
    ''' Fills every matching row with the Values of GetFillParameters as the report's arguments.
    ''' </summary>
    Public MustOverride Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill

    ''' <summary>
    ''' Runs "SELECT columns fromWhere orderBy" with the parameters on a read-only connection of its
    ''' own and adds the rows from startRow on, at most maxRows of them (-1: all), to table. A page
    ''' asks for TOP startRow + maxRows rows and skips the first startRow: startRow 20 and maxRows 10
    ''' give TOP 30 and rows 21 to 30.
    ''' </summary>
    Protected Sub FillTable(ByVal table As DataTable, ByVal columns As String, ByVal fromWhere As String, ByVal orderBy As String, ByVal startRow As Integer, ByVal maxRows As Integer, ByVal ParamArray parameters() As SqlParameter)
        Dim dsDefault As New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
        Try
            Dim top As String = If(maxRows < 0, "", "TOP " & (startRow + maxRows).ToString() & " ")
            CopyRows(GetCommand(dsDefault, "SELECT " & top & columns & fromWhere & orderBy, parameters).ExecuteReader(CommandBehavior.CloseConnection), table, startRow, maxRows)
        Finally
            dsDefault.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Counts the rows of "fromWhere" without loading them, so paging callers can size their pages.
    ''' </summary>
    Protected Function CountRows(ByVal fromWhere As String, ByVal ParamArray parameters() As SqlParameter) As Integer
        Dim dsDefault As New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
        Try
            Dim cmCount As ReadOnlyCommand = GetCommand(dsDefault, "SELECT COUNT(*)" & fromWhere, parameters)
            cmCount.ErrorMask = ErrorMask.ThrowOnError
            Dim countReader As IDataReader = cmCount.FetchData()
            Try
                Return dsDefault.Db.GetInt32(countReader, 0)
            Finally
                countReader.Close()
            End Try
        Finally
            dsDefault.Dispose()
        End Try
    End Function

    Private Shared Function GetCommand(ByVal dsDefault As DataStore, ByVal sql As String, ByVal parameters() As SqlParameter) As ReadOnlyCommand
        Dim cm As ReadOnlyCommand = dsDefault.GetReadOnlyConnection().GetCommand(sql, False)
        For Each parameter As SqlParameter In parameters
            cm.IDbCommand.Parameters.Add(parameter)
        Next
        Return cm
    End Function

    ''' <summary>
    ''' Skips startRow rows of a reader that stands before its first row, then adds rows until maxRows
    ''' are added (-1: until the rows run out) and closes the reader. Each table column takes the
    ''' reader column of its name, converted to the column's type; a database null becomes DBNull.
    ''' The rows are accepted, so the data set holds no pending inserts after a fill.
    ''' </summary>
    Protected Shared Sub CopyRows(ByVal reader As IDataReader, ByVal table As DataTable, ByVal startRow As Integer, ByVal maxRows As Integer)
        Try
            While startRow > 0 AndAlso reader.Read()
                startRow = startRow - 1
            End While
            Dim added As Integer = 0
            While added <> maxRows AndAlso reader.Read()
                Dim row As DataRow = table.NewRow()
                For Each column As DataColumn In table.Columns
                    Dim value As Object = reader.GetValue(reader.GetOrdinal(column.ColumnName))
                    row(column) = If(TypeOf value Is DBNull, DBNull.Value, Convert.ChangeType(value, column.DataType, CultureInfo.InvariantCulture))
                Next
                table.Rows.Add(row)
                row.AcceptChanges()
                added = added + 1
            End While
        Finally
            reader.Close()
        End Try
    End Sub

End Class
