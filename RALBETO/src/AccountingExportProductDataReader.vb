Imports System
Imports System.Collections
Imports System.Data
Imports Microsoft.VisualBasic
Imports Deklarit.Data

''' <summary>
''' Runs a SQL query that joins order line items to their product, species, order and company rows,
''' keeps only orders whose checkout date falls inside an inclusive range, and returns the open data
''' reader. A caller may set Filter and Order before calling Open. Open turns them into text placed
''' ahead of the date condition and into a trailing ORDER BY clause. Each Open creates a new
''' DataStore, connection and reader. Dispose or Close then releases them in order: reader, then
''' connection, then DataStore.
''' </summary>
Public Class AccountingExportProductDataReader
    Implements IDisposable

    ' Members for object implementation
    Private filterCondition As String
    ''' <summary>
    ''' Holds the text returned by QueryHelper.AddFilterString and is spliced into the WHERE clause;
    ''' it stays Nothing until Filter is set, which concatenates as an empty string.
    ''' </summary>
    Private filterString As String
    Private filterStringCond As String
    ''' <summary>
    ''' Rebuilt from Order in the constructor and again on every Open, so an Order assigned between
    ''' construction and Open still takes effect.
    ''' </summary>
    Private orderString As String
    Private orderArray As ArrayList
    Private m_Disposed As Boolean
    Private dsDefault As DataStore
    Private connDefault As ReadWriteConnection
    Private cmOrdersDetailsSelect3 As ReadWriteCommand
    Private OrdersDetailsSelect3 As IDataReader

#Region "Attribute names"
    ''' <summary>
    ''' Each member's numeric value indexes attributeNames by position, and columns 0 to 13 of the
    ''' returned reader follow this same order.
    ''' </summary>
    Enum Attribute
        OrderID
        OrderNo
        OrderAccountID
        OrderedDate
        OrderCheckoutDate
        CompanyName
        CompanyCode
        CompanyTruckRunNo
        SpecieDescription
        ProductPLUCode
        ProductDescription
        OrderItemWeight
        OrderItemQuantity
        ProductWeightBased
    End Enum

    ' The order attribute class defines the way attributes to be ordered
    Public Class OrderAttribute
        Public OrderAttributeName As AccountingExportProductDataReader.Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New(ByVal orderAttributeName As AccountingExportProductDataReader.Attribute, ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            ' The column expression is resolved once here, so it does not follow later changes to
            ' OrderAttributeName.
            Me.OrderAttributeString = attributeNames(OrderAttributeName)
        End Sub

        ''' <summary>
        ''' Defaults to ascending order.
        ''' </summary>
        Public Sub New(ByVal orderAttributeName As AccountingExportProductDataReader.Attribute)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = attributeNames(OrderAttributeName)
        End Sub
    End Class

    ''' <summary>
    ''' Entries must stay in the same positional order as the Attribute members, and their table
    ''' aliases must match those used in the query in Open.
    ''' </summary>
    Private Shared attributeNames() As String = {"T1.[OrderID]", "T4.[OrderNo]", "T4.[OrderAccountID]", "T4.[OrderedDate]", "T4.[OrderCheckoutDate]", "T5.[CompanyName]", "T5.[CompanyCode]", "T5.[CompanyTruckRunNo]", "T3.[SpecieDescription]", "T2.[ProductPLUCode]", "T2.[ProductDescription]", "T1.[OrderItemWeight]", "T1.[OrderItemQuantity]", "T2.[ProductWeightBased]"}


#End Region

    ' The constructor does initialization that must be run only once and not per instance.
    Public Sub New()
        ' Initialize the orders.
        ' Must be run once only. Otherwise, the orders will
        ' be added several times to the lists
        Init_order_Ordersdetails()

        ' Construct the order string
        Me.orderString = GetOrderString(Me.Order)
    End Sub

    Private Sub init_reader()
        ' Release what a previous Open left behind
        If dsDefault IsNot Nothing Then Dispose()

        ' Initialize internal data
        Initialize()

        ' Construct the order string
        Me.orderString = GetOrderString(Me.Order)

        ' Create a new DataStore instance
        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)

        ' Not disposed (yet)
        m_Disposed = False

    End Sub

    ''' <summary>
    ''' Both bounds are inclusive, so a line checked out exactly at dteEndCheckoutDate is returned.
    ''' </summary>
    Public Function Open(ByVal dteStartCheckoutDate As System.DateTime, ByVal dteEndCheckoutDate As System.DateTime) As IDataReader


        init_reader()

        ' Read the data
        ' ConnectionScope = OneConnectionPerDataStore
        connDefault = dsDefault.GetReadWriteConnection()

        ' Because filterString sits directly before the date test, a non-empty filter must end
        ' with its own logical connector for the SQL to parse. The columns after
        ' ProductWeightBased are selected but have no Attribute member.
        cmOrdersDetailsSelect3 = connDefault.GetCommand( _
            "SELECT T1.[OrderID], T4.[OrderNo], T4.[OrderAccountID], T4.[OrderedDate], T4.[OrderCheckoutDate], T5" & _
            ".[CompanyName], T5.[CompanyCode], T5.[CompanyTruckRunNo], T3.[SpecieDescription], T2.[ProductPLUCode]" & _
            ", T2.[ProductDescription], T1.[OrderItemWeight], T1.[OrderItemQuantity], T2.[ProductWeightBased], T4" & _
            ".[CompanyID], T1.[ProductID], T2.[SpecieCode], T1.[OrderItemWeightBased], T1.[ItemUnitPrice] " & _
            "FROM ((((" & _
            "[OrdersDetails] T1 " & _
            "INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) " & _
            "LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) " & _
            "INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) " & _
            "LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) " & _
            "WHERE " & filterString & "  T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate]" & _
            " <= @dteEndCheckoutDate" & orderString & "  " _
            , False)
        ' Parameters are added only when the command has none; the indexes 0 and 1 used below
        ' depend on this add order.
        If cmOrdersDetailsSelect3.IDbCommand.Parameters.Count = 0 Then
            With cmOrdersDetailsSelect3.IDbCommand.Parameters
                .Add(New SqlClient.SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
                .Add(New SqlClient.SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
            End With
        End If
        cmOrdersDetailsSelect3.SetParameterDateTimeObject(0, dteStartCheckoutDate)
        cmOrdersDetailsSelect3.SetParameterDateTimeObject(1, dteEndCheckoutDate)
        cmOrdersDetailsSelect3.ErrorMask = ErrorMask.NotFoundIgnore
        ' CloseConnection makes closing the reader also close the underlying connection.
        OrdersDetailsSelect3 = cmOrdersDetailsSelect3.ExecuteReader(CommandBehavior.CloseConnection)
        Return OrdersDetailsSelect3
    End Function

    ''' <summary>
    ''' The flag is set first, so repeated calls do nothing; the nested Try/Finally blocks still
    ''' close the connection and run Cleanup if closing the reader throws.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not m_Disposed Then
            ' Indicate that the instance has been disposed.
            m_Disposed = True
            Try
                If OrdersDetailsSelect3 IsNot Nothing Then OrdersDetailsSelect3.Close()
            Finally
                Try
                    If connDefault IsNot Nothing Then connDefault.Close()
                Finally
                    ' Finally do own cleanup
                    Cleanup()
                End Try
            End Try
        End If
    End Sub

    Public Sub Close()
        Dispose()
    End Sub

    Public Property Order() As ArrayList
        Get
            Return Me.orderArray
        End Get
        Set(ByVal order As ArrayList)
            Me.orderArray = order
        End Set
    End Property
    ''' <summary>
    ''' Example: OrderNo ascending then CompanyName descending gives " ORDER BY  T4.[OrderNo],
    ''' T5.[CompanyName] DESC"; an empty list gives an empty string. Every element must be an
    ''' OrderAttribute or the loop's cast fails.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim str As String = ""
        Dim Separator As String = ""
        Dim OrderElement As OrderAttribute

        If ListOrder.Count > 0 Then
            Separator = " ORDER BY "
        End If
        For Each OrderElement In ListOrder
            If OrderElement.OrderAttributeAscending Then
                str &= Separator & " " & OrderElement.OrderAttributeString
            Else
                str &= Separator & " " & OrderElement.OrderAttributeString & " DESC"
            End If
            Separator = ", "
        Next OrderElement
        GetOrderString = str
    End Function

    Public Property Filter() As String
        Get
            Return Me.filterCondition
        End Get
        Set(ByVal filter As String)
            Me.filterCondition = filter
            ' The SQL fragment is recomputed on every assignment, so Filter and filterString stay
            ' in step.
            Me.filterString = QueryHelper.AddFilterString(Me.filterCondition)
        End Set
    End Property

    Private Sub Init_order_Ordersdetails()
        ' Starts with an empty list, so by default the query has no ORDER BY.
        Me.Order = New ArrayList()
    End Sub

    Public Shared Function GetAttributeName(ByVal attribute As AccountingExportProductDataReader.Attribute) As String
        Return AccountingExportProductDataReader.attributeNames(attribute)
    End Function

    ''' <summary>
    ''' Only the DataStore is released here; the reader and connection are closed earlier in
    ''' Dispose.
    ''' </summary>
    Protected Sub Cleanup()
        ' Clean up owned resources
        ' Must be changed if connection scope is OneConnectionPerReader
        If dsDefault IsNot Nothing Then dsDefault.Dispose()
    End Sub

    ''' <summary>
    ''' Clearing the flag on each Open lets an instance that was disposed be opened and disposed
    ''' again.
    ''' </summary>
    Private Sub Initialize()
        m_Disposed = False
    End Sub

End Class
