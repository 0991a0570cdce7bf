''' <summary>
''' Strongly typed DataSet that DeliveryViewDataAdapter fills and DeliveryViewDataGrid shows: one
''' DeliveryDetails table holding the delivery lines of orders that are not picked up, with driver,
''' vehicle, customer and order totals. Its columns follow the order in which the adapter reads
''' them.
''' </summary>
Public Class DeliveryViewDataSet
    Inherits DataSet

    ''' <summary>
    ''' Typed handle to the single DeliveryDetails table that InitClass adds.
    ''' </summary>
    Private tableDeliveryDetails As DeliveryDetailsDataTable

    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

    Public ReadOnly Property DeliveryDetails() As DeliveryDetailsDataTable
        Get
            Return Me.tableDeliveryDetails
        End Get
    End Property

    '''<summary>
    '''Initializes class with default values
    '''</summary>
    Private Sub InitClass()
        Me.DataSetName = "DeliveryViewDataSet"
        Me.Namespace = "http://www.tempuri.org/DeliveryView"
        Me.tableDeliveryDetails = New DeliveryDetailsDataTable()
        Me.Tables.Add(Me.tableDeliveryDetails)
    End Sub

    ''' <summary>
    ''' Typed table whose rows are always DeliveryDetailsRow, because NewRowFromBuilder creates
    ''' that type.
    ''' </summary>
    Public Class DeliveryDetailsDataTable
        Inherits DataTable

        Friend Sub New()
            MyBase.New("DeliveryDetails")
            InitClass()
        End Sub

        '''<summary>
        '''Adds the columns, named as the grids' table styles map them and typed as the
        '''adapter reads them.
        '''</summary>
        Private Sub InitClass()
            Me.Columns.Add("DeliveryID", GetType(Integer))
            Me.Columns.Add("VehicleID", GetType(Integer))
            Me.Columns.Add("CarPlate", GetType(String))
            Me.Columns.Add("EmployeeID", GetType(Integer))
            Me.Columns.Add("EmployeeFirstName", GetType(String))
            Me.Columns.Add("EmployeeLastName", GetType(String))
            Me.Columns.Add("DeliveryDate", GetType(Date))
            Me.Columns.Add("OrderID", GetType(Integer))
            Me.Columns.Add("OrderNo", GetType(String))
            Me.Columns.Add("CompanyID", GetType(Integer))
            Me.Columns.Add("CompanyName", GetType(String))
            Me.Columns.Add("CompanyAddress", GetType(String))
            Me.Columns.Add("CompanyCreditDays", GetType(String))
            Me.Columns.Add("SuburbID", GetType(Integer))
            Me.Columns.Add("SuburbName", GetType(String))
            Me.Columns.Add("StateID", GetType(Integer))
            Me.Columns.Add("StateName", GetType(String))
            Me.Columns.Add("SuburbPostcode", GetType(String))
            Me.Columns.Add("OrderTotalWeight", GetType(Decimal))
            Me.Columns.Add("OrderTotalCost", GetType(Decimal))
            Me.Columns.Add("OrderHalfPackaged", GetType(Boolean))
            Me.Columns.Add("OrderPackaged", GetType(Boolean))
            Me.Columns.Add("DeliveryPriority", GetType(Short))
            Me.Columns.Add("DeliveryInstructions", GetType(String))
            Me.Columns.Add("OrderPickup", GetType(Boolean))
        End Sub

        ''' <summary>
        ''' A detached row with every column DBNull; it joins the table through
        ''' AddDeliveryDetailsRow.
        ''' </summary>
        Public Function NewDeliveryDetailsRow() As DeliveryDetailsRow
            Return CType(Me.NewRow(), DeliveryDetailsRow)
        End Function

        Public Sub AddDeliveryDetailsRow(ByVal row As DeliveryDetailsRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New DeliveryDetailsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(DeliveryDetailsRow)
        End Function
    End Class

    ''' <summary>
    ''' Typed row. The adapter sets most columns by name; the totals it works out itself go
    ''' through the typed properties below.
    ''' </summary>
    Public Class DeliveryDetailsRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property OrderTotalWeight() As Decimal
            Get
                Return CType(Me("OrderTotalWeight"), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me("OrderTotalWeight") = Value
            End Set
        End Property

        Public Property OrderTotalCost() As Decimal
            Get
                Return CType(Me("OrderTotalCost"), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me("OrderTotalCost") = Value
            End Set
        End Property
    End Class
End Class
