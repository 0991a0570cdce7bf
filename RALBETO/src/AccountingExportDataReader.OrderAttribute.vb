Imports System.Data.SqlClient

Partial Public Class AccountingExportDataReader
    ''' <summary>
    ''' Entries are indexed by Attribute value, so they must stay in the enum's order.
    ''' OrderAttribute and GetAttributeName turn an enum value into its table-qualified column
    ''' through this index.
    ''' </summary>
    Private Shared attributeNames As String() = { "T1.[OrderID]", "T1.[OrderAccountID]", "T1.[OrderNo]", "T1.[OrderedDate]", "T1.[OrderCheckoutDate]", "T3.[CompanyCode]", "T3.[CompanyName]", "T3.[CompanyTruckRunNo]", "T2.[EmployeeFirstName]", "T2.[EmployeeLastName]", "T1.[OrderPackaged]", "T1.[OrderHalfPackaged]", "T1.[OrderReady]", "T1.[OrderInactive]", "T1.[OrderExported]" }

    ''' <summary>
    ''' These fields belong to one open: init_reader and Open set them, and Dispose and Cleanup
    ''' release them.
    ''' </summary>
    Private dsDefault As Deklarit.Data.DataStore
    Private connDefault As Deklarit.Data.ReadWriteConnection
    Private cmOrdersSelect3 As Deklarit.Data.ReadWriteCommand
    Private OrdersSelect3 As System.Data.IDataReader

    ''' <summary>
    ''' Describes one sort key. The column text is looked up once, in the constructor, and
    ''' GetOrderString reads it later.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As RALBETO.AccountingExportDataReader.Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String
        Public Sub New(ByVal attributeName As RALBETO.AccountingExportDataReader.Attribute, ByVal isAscending As Boolean)
            Me.OrderAttributeName = attributeName
            Me.OrderAttributeAscending = isAscending
            Me.OrderAttributeString = attributeNames(OrderAttributeName)
        End Sub
        ''' <summary>
        ''' When no direction is given, the key sorts ascending.
        ''' </summary>
        Public Sub New(ByVal attributeName As RALBETO.AccountingExportDataReader.Attribute)
            Me.OrderAttributeName = attributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = attributeNames(OrderAttributeName)
        End Sub
    End Class

    ''' <summary>
    ''' Each value is also the column ordinal of that field in the reader Open returns.
    ''' </summary>
    Public Enum Attribute
        OrderID
        OrderAccountID
        OrderNo
        OrderedDate
        OrderCheckoutDate
        CompanyCode
        CompanyName
        CompanyTruckRunNo
        EmployeeFirstName
        EmployeeLastName
        OrderPackaged
        OrderHalfPackaged
        OrderReady
        OrderInactive
        OrderExported
    End Enum

    Public Shared Function GetAttributeName(ByVal attr As Attribute) As String
        Return attributeNames(attr)
    End Function

    ''' <summary>
    ''' init_reader makes a new store before the next Open.
    ''' </summary>
    Protected Sub Cleanup()
        Me.dsDefault.Dispose()
    End Sub

    Private Sub Initialize()
        Me.m_Disposed = False
    End Sub

    ''' <summary>
    ''' This flag makes Dispose run only once, and Initialize clears it on each Open.
    ''' </summary>
    Private m_Disposed As Boolean

End Class
