Imports System.Reflection

''' <summary>
''' Base of the report DataSets whose adapter fills one table. The DataSet makes that table and
''' gives it the columns it names, in the order the adapter reads them; each column gets the type
''' its attribute is read with (AttributeType). DataSetName is the class name, so an
''' AccountingExportDataSet is named "AccountingExportDataSet".
''' </summary>
Public MustInherit Class ReportDataSet(Of TTable As {DataTable, New})
    Inherits DataSet

    ''' <summary>
    ''' columnNames lists the attributes separated by single spaces, for example
    ''' "OrderID OrderNo OrderedDate".
    ''' </summary>
    Protected Sub New(ByVal columnNames As String)
        MyBase.New()
        DataSetName = Me.GetType().Name
        Dim reportTable As New TTable
        For Each name As String In columnNames.Split(" "c)
            reportTable.Columns.Add(name, AttributeType(name))
        Next
        Tables.Add(reportTable)
    End Sub

    ''' <summary>
    ''' The one table. Looked up each time rather than cached, because Clone and Merge rebuild the
    ''' Tables collection.
    ''' </summary>
    Protected ReadOnly Property Table() As TTable
        Get
            Return CType(Tables(0), TTable)
        End Get
    End Property

    ''' <summary>
    ''' An attribute has one type in every report: the type of the Db.Get call that reads it
    ''' (GetInt16 gives Short, GetInt32 Integer, GetInt64 Long, GetDecimal Decimal, GetDateTime
    ''' Date, GetBoolean Boolean). The totals the adapters compute are Decimal. Every other
    ''' attribute is read with GetString.
    ''' </summary>
    Private Shared Function AttributeType(ByVal name As String) As Type
        Select Case name
            Case "CompanyPricingLevel"
                Return GetType(Short)
            Case "OrderID", "EmployeeID", "CompanyID", "CompanyTruckRunNo", "ProductID", "GroupID", "ProductGroupID", "SuburbID", "StateID", "CompanyDeliveryPriority"
                Return GetType(Integer)
            Case "ProductEANBarcode"
                Return GetType(Long)
            Case "OrderDiscount", "OrderTotalWeight", "OrderTotalCost", "OrderTotalCostWithDiscount", "ItemQuantity", "ItemUnitPrice", "ItemTotalPrice", "OrderItemWeight", "OrderItemQuantity", "ProductPrice", "ProductCost"
                Return GetType(Decimal)
            Case "OrderedDate", "OrderCheckoutDate"
                Return GetType(Date)
            Case "OrderPackaged", "OrderHalfPackaged", "OrderReady", "OrderInactive", "OrderExported", "ProductWeightBased", "OrderItemWeightBased", "CompanyInactive", "OrderPickup", "ProductPick", "InPickingList"
                Return GetType(Boolean)
            Case Else
                Return GetType(String)
        End Select
    End Function

End Class

''' <summary>
''' Base of a report table whose rows are TRow: the table makes every row as a TRow through the
''' row class's DataRowBuilder constructor.
''' </summary>
Public MustInherit Class ReportDataTable(Of TRow As DataRow)
    Inherits DataTable

    Protected Sub New(ByVal tableName As String)
        MyBase.New(tableName)
    End Sub

    ''' <summary>
    ''' The row at a position in Rows.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As TRow
        Get
            Return CType(Rows(index), TRow)
        End Get
    End Property

    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return CType(Activator.CreateInstance(GetType(TRow), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Object() {builder}, Nothing), DataRow)
    End Function

    Protected Overrides Function GetRowType() As Type
        Return GetType(TRow)
    End Function

End Class

''' <summary>
''' Base of the report DataSets that hold one Orders table, one row an order.
''' </summary>
Public MustInherit Class OrdersReportDataSet
    Inherits ReportDataSet(Of OrdersReportDataSet.OrdersDataTable)

    Protected Sub New(ByVal columnNames As String)
        MyBase.New(columnNames)
    End Sub

    Public ReadOnly Property Orders() As OrdersDataTable
        Get
            Return Table
        End Get
    End Property

    Public Class OrdersDataTable
        Inherits ReportDataTable(Of OrdersRow)

        Public Sub New()
            MyBase.New("Orders")
        End Sub

        ''' <summary>
        ''' A detached row with every column DBNull; it joins the table through AddOrdersRow.
        ''' </summary>
        Public Function NewOrdersRow() As OrdersRow
            Return CType(NewRow(), OrdersRow)
        End Function

        Public Sub AddOrdersRow(ByVal row As OrdersRow)
            Rows.Add(row)
        End Sub
    End Class

    ''' <summary>
    ''' The adapters set the columns they read by name and the totals they compute through these
    ''' properties; OrderTotalCostWithDiscount exists only in the sets whose adapter computes it.
    ''' </summary>
    Public Class OrdersRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property OrderTotalWeight() As Decimal
            Get
                Return CType(Me("OrderTotalWeight"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("OrderTotalWeight") = value
            End Set
        End Property

        Public Property OrderTotalCost() As Decimal
            Get
                Return CType(Me("OrderTotalCost"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("OrderTotalCost") = value
            End Set
        End Property

        Public Property OrderTotalCostWithDiscount() As Decimal
            Get
                Return CType(Me("OrderTotalCostWithDiscount"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("OrderTotalCostWithDiscount") = value
            End Set
        End Property
    End Class

End Class

''' <summary>
''' Base of the report DataSets that hold one OrdersDetails table, one row an order line.
''' </summary>
Public MustInherit Class OrdersDetailsReportDataSet
    Inherits ReportDataSet(Of OrdersDetailsReportDataSet.OrdersDetailsDataTable)

    Protected Sub New(ByVal columnNames As String)
        MyBase.New(columnNames)
    End Sub

    Public ReadOnly Property OrdersDetails() As OrdersDetailsDataTable
        Get
            Return Table
        End Get
    End Property

    Public Class OrdersDetailsDataTable
        Inherits ReportDataTable(Of OrdersDetailsRow)

        Public Sub New()
            MyBase.New("OrdersDetails")
        End Sub

        ''' <summary>
        ''' A detached row with every column DBNull; it joins the table through
        ''' AddOrdersDetailsRow.
        ''' </summary>
        Public Function NewOrdersDetailsRow() As OrdersDetailsRow
            Return CType(NewRow(), OrdersDetailsRow)
        End Function

        Public Sub AddOrdersDetailsRow(ByVal row As OrdersDetailsRow)
            Rows.Add(row)
        End Sub
    End Class

    ''' <summary>
    ''' The adapters set the columns they read by name and the line total they compute through
    ''' ItemTotalPrice.
    ''' </summary>
    Public Class OrdersDetailsRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property ItemTotalPrice() As Decimal
            Get
                Return CType(Me("ItemTotalPrice"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("ItemTotalPrice") = value
            End Set
        End Property
    End Class

End Class
