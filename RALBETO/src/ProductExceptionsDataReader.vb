''' <summary>
''' Gives forward-only access to special product prices as an IDataReader, using the same joined
''' select as the adapter. Open returns the live reader, and Dispose or Close releases it.
''' </summary>
Public Class ProductExceptionsDataReader
    Implements IDisposable

	Private filterCondition As String, filterString As String, filterStringCond As String, orderString As String
    Private orderArray As System.Collections.ArrayList
    ''' <summary>
    ''' Guards Dispose, so repeated Close or Dispose calls do nothing after the first.
    ''' </summary>
    Private m_Disposed As Boolean
    Private dsDefault As Deklarit.Data.DataStore
    ''' <summary>
    ''' Read-write connection obtained by Open and closed again in Dispose.
    ''' </summary>
    Dim connDefault As Deklarit.Data.ReadWriteConnection
    Private cmProductExceptionSelect3 As Deklarit.Data.ReadWriteCommand
    Private ProductExceptionSelect3 As System.Data.IDataReader


	''' <summary>
	''' Starts with an empty order list, so there is no ORDER BY until Order is filled.
	''' </summary>
	Public Sub New()
		MyBase.New()
        Init_order_Productexception()
		Me.orderString = GetOrderString(Me.Order)
    End Sub

    ''' <summary>
    ''' Called by every Open. It recomputes orderString from the current Order and creates a new
    ''' DataStore, so Order and Filter must be set before Open.
    ''' </summary>
    Private Sub init_reader()
        Initialize()
        Me.orderString = GetOrderString(Me.Order)
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
        m_Disposed = False
    End Sub
    ''' <summary>
    ''' The query joins ProductException with Product and Company, and filterString and orderString
    ''' are appended as text. CommandBehavior.CloseConnection makes closing the returned reader
    ''' close its connection too.
    ''' </summary>
    Public Function Open() As System.Data.IDataReader
        Dispose()
        init_reader()
        connDefault = dsDefault.GetReadWriteConnection
        cmProductExceptionSelect3 = connDefault.GetCommand("SELECT T3.[CompanyName], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ExceptionPrice], T1.[ExceptionStartDate], T1.[ExceptionEndDate], T1.[ExceptionDateRequired], T1.[ExceptionActive], T1.[ProductID], T1.[CompanyID] FROM (([ProductException] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID])" & filterString & "  " & Me.orderString & "  ", False)
        cmProductExceptionSelect3.ErrorMask = Deklarit.Data.ErrorMask.NHSE_OVERFLOW
        ProductExceptionSelect3 = cmProductExceptionSelect3.ExecuteReader(System.Data.CommandBehavior.CloseConnection)
        Return ProductExceptionSelect3
    End Function

    ''' <summary>
    ''' Nested Finally blocks make the connection close and the store disposal run even if closing
    ''' the reader throws.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not m_Disposed Then
            m_Disposed = True
            Try
                If ProductExceptionSelect3 IsNot Nothing Then ProductExceptionSelect3.Close()
            Finally
                Try
                    If connDefault IsNot Nothing Then connDefault.Close()
                Finally
                    Cleanup()
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same as Dispose, so a Close followed by Dispose does nothing more.
    ''' </summary>
    Public Sub Close()
        Dispose()
    End Sub

    Public Property Order() As System.Collections.ArrayList
        Get
            Return Me.orderArray
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            Me.orderArray = Value
        End Set
    End Property

    ''' <summary>
    ''' Same clause builder as the adapter's, but its list elements must be this class's
    ''' OrderAttribute.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As System.Collections.ArrayList) As String
        Dim orderString As String = ""
        Dim orderSeparator As String = ""
        If ListOrder.Count > 0 Then
            orderSeparator = " ORDER BY "
        End If
        For Each orderAttribute As OrderAttribute In ListOrder
            If orderAttribute.OrderAttributeAscending Then
                orderString &= (orderSeparator & " " & orderAttribute.OrderAttributeString)
            Else
                orderString &= (orderSeparator & " " & orderAttribute.OrderAttributeString & " DESC")
            End If
            orderSeparator = ", "
        Next
        Return orderString
    End Function

    ''' <summary>
    ''' The filter text goes verbatim into the select built by the next Open.
    ''' </summary>
    Public Property Filter() As String
        Get
            Return Me.filterCondition
        End Get
        Set(ByVal Value As String)
            Me.filterCondition = Value
            Me.filterString = Deklarit.Data.QueryHelper.GetFilterString(filterCondition)
            Me.filterStringCond = Deklarit.Data.QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property

    Private Sub Init_order_Productexception()
        Me.Order = New System.Collections.ArrayList
    End Sub

    ''' <summary>
    ''' Must stay in the same order as attributeNames below, which it indexes.
    ''' </summary>
    Public Enum Attribute As Integer
        CompanyName = 0
        ProductPLUCode = 1
        ProductDescription = 2
        ExceptionPrice = 3
        ExceptionStartDate = 4
        ExceptionEndDate = 5
        ExceptionDateRequired = 6
        ExceptionActive = 7
    End Enum

    Private Shared attributeNames() As String = {"T3.[CompanyName]", "T2.[ProductPLUCode]", "T2.[ProductDescription]", "T1.[ExceptionPrice]", "T1.[ExceptionStartDate]", "T1.[ExceptionEndDate]", "T1.[ExceptionDateRequired]", "T1.[ExceptionActive]"}

    Public Shared Function GetAttributeName(ByVal attributeValue As Attribute) As String
        Return attributeNames(attributeValue)
    End Function

    Public Class OrderAttribute
        Public OrderAttributeName As ProductExceptionsDataReader.Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New(ByVal attributeName As ProductExceptionsDataReader.Attribute, ByVal ascending As Boolean)
            Me.OrderAttributeName = attributeName
            Me.OrderAttributeAscending = ascending
            Me.OrderAttributeString = ProductExceptionsDataReader.attributeNames(Me.OrderAttributeName)
        End Sub

        Public Sub New(ByVal attributeName As ProductExceptionsDataReader.Attribute)
            Me.OrderAttributeName = attributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = ProductExceptionsDataReader.attributeNames(Me.OrderAttributeName)
        End Sub
    End Class

    ''' <summary>
    ''' Disposes the store created by the last Open.
    ''' </summary>
    Protected Sub Cleanup()
        If Me.dsDefault IsNot Nothing Then Me.dsDefault.Dispose()
    End Sub

    ''' <summary>
    ''' Only clears the disposed flag, so an instance can be opened again after Dispose.
    ''' </summary>
    Private Sub Initialize()
        m_Disposed = False
    End Sub

End Class
