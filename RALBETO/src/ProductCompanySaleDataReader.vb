' Reads the order line items for one product within an inclusive ordered-date range as a
' forward-only data reader, joined with order, company and product data. Callers may set Filter
' and Order before calling Open. Open rebuilds the ORDER BY text from Order, creates a new
' DataStore and connection, and runs a parameterized query whose reader closes the connection when
' it is closed. Dispose or Close releases the reader, then the connection, then the DataStore, and
' each Open starts by releasing whatever the previous call left open.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports Deklarit.Data
Imports System.Data.SqlClient


Public Class ProductCompanySaleDataReader
    Implements IDisposable


#Region "Public OrderAttribute class"
    ''' <summary>
    ''' Pairs an Attribute with a sort direction and resolves its column text once, at construction,
    ''' by indexing attributeNames with the enum value.
    ''' </summary>
    Public Class OrderAttribute
    ' Represents one order attribute
    Public OrderAttributeName As ProductCompanySaleDataReader.Attribute
    Public OrderAttributeAscending As Boolean
    Public OrderAttributeString As String

    Public Sub New(ByVal orderAttributeName As ProductCompanySaleDataReader.Attribute, _
            ByVal orderAttributeAscending As Boolean)
        Me.OrderAttributeName = orderAttributeName
        Me.OrderAttributeAscending = orderAttributeAscending
        ' For example, Attribute.CompanyName has value 10 and resolves to "T3.[CompanyName]".
        Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
    End Sub

    ' Overloaded constructor to allow just specification of an attribute
    ' The default order in this case is ascending
    Public Sub New(ByVal orderAttributeName As ProductCompanySaleDataReader.Attribute)
        Me.OrderAttributeName = orderAttributeName
        Me.OrderAttributeAscending = True
        Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
    End Sub

End Class 'end class OrderAttribute
#End Region

    ' Declare variables/arrays to hold select, filter, and order values
    Dim filterCondition As String
    ''' <summary>
    ''' Set only through the Filter property and spliced as-is into the WHERE clause, just before
    ''' the date condition; while unset it is Nothing, which VB concatenates as an empty string.
    ''' </summary>
    Dim filterString As String
    Dim filterStringCond As String

    ''' <summary>
    ''' Recomputed from Order in the constructor and again on each Open, so changes to Order take
    ''' effect at the next Open.
    ''' </summary>
    Dim orderString As String
    Dim orderArray As ArrayList

    ' Strings that contain the column names
    Private Shared attributeNames() As String = {"T1.[ProductID]", "T4.[ProductPLUCode]", "T4.[ProductDescription]", "T1.[ItemQuantity]", "T1.[ItemUnitPrice]", "T1.[OrderItemWeight]", "T1.[OrderItemQuantity]", "T1.[PriceChangeReason]", "T1.[OrderItemNote]", "T2.[CompanyID]", "T3.[CompanyName]", "T2.[OrderNo]", "T2.[OrderedDate]"}

    ' Enum for attributes
    Enum Attribute
        ''' <summary>
        ''' Each member's integer value indexes attributeNames, so both lists must keep the same
        ''' order: ProductID is 0 and OrderedDate is 12.
        ''' </summary>
        ProductID
        ProductPLUCode
        ProductDescription
        ItemQuantity
        ItemUnitPrice
        OrderItemWeight
        OrderItemQuantity
        PriceChangeReason
        OrderItemNote
        CompanyID
        CompanyName
        OrderNo
        OrderedDate
    End Enum

    ' Declare the DataStore and Connection objects
    Private dsDefault As DataStore
    Private connDefault As ReadWriteConnection

    ' Declare the Command objects
    Private cmOrdersDetailsSelect3 As ReadWriteCommand

    ' Declare the DataReader object
    Private OrdersDetailsSelect3 As IDataReader

    ''' <summary>
    ''' Makes Dispose run its release steps once; Initialize and init_reader clear it again for the
    ''' next Open.
    ''' </summary>
    Private m_Disposed As Boolean

    ' Initialize the order array
    Public Sub New()
        Init_order_Ordersdetails()
        ' Order has just been set to an empty list, so orderString starts as "".
        orderString = GetOrderString(Order)
    End Sub

    Private Sub init_reader()

        ' Dispose releases anything held from an earlier Open and sets m_Disposed, which
        ' Initialize then clears.
        Dispose()
        Initialize()
        orderString = GetOrderString(Order)

        'Create a new datastore that binds to the configured database.
        dsDefault = New DataStore(New SqlServerHandler, _
            Configuration.ConnectionString)
        m_Disposed = False
    End Sub

    Public Function Open(ByVal lngProductID As Integer, ByVal dteStartDate As Date, ByVal dteEndDate As DateTime) As IDataReader

        ' In the query built next, the company join is a left join, so CompanyName may be null,
        ' and OrderID follows as a 14th column that attributeNames cannot sort by.
        init_reader()

        ' Get one shared connections
        connDefault = dsDefault.GetReadWriteConnection
        ' Setup SQL select command on ReadWriteCommand, set connection.
        cmOrdersDetailsSelect3 = connDefault.GetCommand( _
            "SELECT T1.[ProductID], T4.[ProductPLUCode], T4.[ProductDescription], T1.[ItemQuantity], T1.[ItemUnitPrice], T1.[OrderItemWeight], T1.[OrderItemQuantity], T1.[PriceChangeReason], T1.[OrderItemNote], T2.[CompanyID], T3.[CompanyName], T2.[OrderNo], T2.[OrderedDate], T1.[OrderID] FROM ((([OrdersDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) INNER JOIN [Product] T4 ON T4.[ProductID] = T1.[ProductID]) WHERE " & filterString & "  (T2.[OrderedDate] >= @dteStartDate and T2.[OrderedDate] <= @dteEndDate) AND (T1.[ProductID] = @lngProductID)" & orderString & "  ", False)
        ' Parameters are added only when the command has none, and the SetParameter indexes below
        ' depend on this add order: 0 start date, 1 end date, 2 product ID.
        If cmOrdersDetailsSelect3.IDbCommand.Parameters.Count = 0 Then
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteStartDate", SqlDbType.DateTime))
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteEndDate", SqlDbType.DateTime))
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@lngProductID", SqlDbType.Int))
        End If
        cmOrdersDetailsSelect3.SetParameterDateTimeObject(0, dteStartDate)
        cmOrdersDetailsSelect3.SetParameterDateTimeObject(1, dteEndDate)
        cmOrdersDetailsSelect3.SetParameter(2, lngProductID)
        cmOrdersDetailsSelect3.ErrorMask = ErrorMask.Nothing

        ' Execute the DataReader and allow the Connection to be closed
        ' when the DataReader is closed.
        OrdersDetailsSelect3 = cmOrdersDetailsSelect3.ExecuteReader(System.Data.CommandBehavior.CloseConnection)
        ' The reader is also kept in a field, so a later Dispose or Open closes it even if the
        ' caller does not.
        Open = OrdersDetailsSelect3

    End Function

    ''' <summary>
    ''' The flag is set first, so repeated calls do nothing. The nested Finally blocks make sure the
    ''' connection close and Cleanup still run if an earlier close throws.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not m_Disposed Then
            m_Disposed = True
            Try
                ' Close the DataReader
                If Not OrdersDetailsSelect3 Is Nothing Then
                    OrdersDetailsSelect3.Close()
                    OrdersDetailsSelect3 = Nothing
                End If

            Finally
                Try
                    ' Close our shared connections
                    If Not connDefault Is Nothing Then
                        connDefault.Close()
                        connDefault = Nothing
                    End If

                Finally
                    ' Release the DataStore
                    Cleanup()
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same as Dispose.
    ''' </summary>
    Public Sub Close()
        Me.Dispose()
    End Sub

    '/ <summary>
    '/ Sets the order code for retrieving search parameters.
    '/ </summary>
    Public Property Order() As ArrayList
        Get
            Return Me.orderArray
        End Get
        Set(ByVal Value As ArrayList)
            Me.orderArray = Value
        End Set
    End Property

    ''' <summary>
    ''' With ProductDescription ascending and OrderedDate descending, this yields " ORDER BY
    ''' T4.[ProductDescription],  T2.[OrderedDate] DESC". An empty list yields "". A Nothing list
    ''' throws at Count, and any element that is not an OrderAttribute fails the loop cast.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim result As String = ""
        Dim separator As String = ""
        If ListOrder.Count > 0 Then
            separator = " ORDER BY "
        End If
        For Each attr As OrderAttribute In ListOrder
            If attr.OrderAttributeAscending Then
                result += separator & " " & attr.OrderAttributeString
            Else
                result += separator & " " & attr.OrderAttributeString & " DESC"
            End If
            separator = ", "
        Next attr
        Return result
    End Function

    '/ <summary>
    '/ Sets the filter used for retrieving search parameters.
    '/ </summary>
    Public Property Filter() As String
        Get
            Return Me.filterCondition
        End Get
        Set(ByVal Value As String)
            ' The getter returns the raw condition, while Open uses the derived string.
            Me.filterCondition = Value
            Me.filterString = QueryHelper.AddFilterString(Me.filterCondition)
        End Set
    End Property

    Private Sub Init_order_Ordersdetails()
        Order = New ArrayList
    End Sub


    ''' <summary>
    ''' An Attribute value outside 0 to 12 throws IndexOutOfRangeException.
    ''' </summary>
    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        Return ProductCompanySaleDataReader.attributeNames(attribute)
    End Function

    ''' <summary>
    ''' Runs last in Dispose, after the reader and connection are released.
    ''' </summary>
    Protected Sub Cleanup()
        ' Dispose all DataStore objects
        If Not dsDefault Is Nothing Then
            dsDefault.Dispose()
            dsDefault = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Clears only the disposed flag. Reader, connection and DataStore are created in init_reader
    ''' and Open.
    ''' </summary>
    Private Sub Initialize()

        m_Disposed = False

    End Sub

End Class
