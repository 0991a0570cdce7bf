Partial Class dgCustomerSalesRptViewUserDataGrid
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    Private CustomerSalesRptViewDataGrid1 As SelveDor.Components.CustomerSalesRptViewDataGrid
    Private styleOrders As System.Windows.Forms.DataGridTableStyle
    Private columnOrdersOrderID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersOrderNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersOrderedDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnOrdersOrderTotalWeight As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersOrderTotalCost As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersOrderInactive As System.Windows.Forms.DataGridBoolColumn

    Private Sub InitializeComponent()
        Me.CustomerSalesRptViewDataGrid1 = New SelveDor.Components.CustomerSalesRptViewDataGrid
        CType(Me.CustomerSalesRptViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleOrders = New System.Windows.Forms.DataGridTableStyle
        Me.columnOrdersOrderID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersOrderNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersCompanyName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersOrderedDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        Me.columnOrdersOrderTotalWeight = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersOrderTotalCost = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersOrderInactive = New System.Windows.Forms.DataGridBoolColumn
        Me.SuspendLayout()
        '
        'columnOrdersOrderID
        '
        Me.columnOrdersOrderID.HeaderText = ""
        Me.columnOrdersOrderID.MappingName = "OrderID"
        Me.columnOrdersOrderID.ReadOnly = True
        Me.columnOrdersOrderID.Width = 0
        Me.columnOrdersOrderID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnOrdersOrderNo
        '
        Me.columnOrdersOrderNo.HeaderText = "Order No"
        Me.columnOrdersOrderNo.MappingName = "OrderNo"
        Me.columnOrdersOrderNo.ReadOnly = True
        Me.columnOrdersOrderNo.Width = 80
        Me.columnOrdersOrderNo.Format = " "
        Me.columnOrdersOrderNo.FormatInfo = Nothing
        '
        'columnOrdersCompanyName
        '
        Me.columnOrdersCompanyName.HeaderText = "Company Name"
        Me.columnOrdersCompanyName.MappingName = "CompanyName"
        Me.columnOrdersCompanyName.ReadOnly = True
        Me.columnOrdersCompanyName.Width = 150
        Me.columnOrdersCompanyName.Format = " "
        Me.columnOrdersCompanyName.FormatInfo = Nothing
        '
        'columnOrdersOrderedDate
        '
        Me.columnOrdersOrderedDate.HeaderText = "Ordered Date"
        Me.columnOrdersOrderedDate.MappingName = "OrderedDate"
        Me.columnOrdersOrderedDate.ReadOnly = True
        Me.columnOrdersOrderedDate.Width = 100
        Me.columnOrdersOrderedDate.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnOrdersOrderTotalWeight
        '
        Me.columnOrdersOrderTotalWeight.HeaderText = "Total Weight"
        Me.columnOrdersOrderTotalWeight.MappingName = "OrderTotalWeight"
        Me.columnOrdersOrderTotalWeight.ReadOnly = True
        Me.columnOrdersOrderTotalWeight.Width = 100
        Me.columnOrdersOrderTotalWeight.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrdersOrderTotalWeight.Format = "F2"
        '
        'columnOrdersOrderTotalCost
        '
        Me.columnOrdersOrderTotalCost.HeaderText = "Total Cost"
        Me.columnOrdersOrderTotalCost.MappingName = "OrderTotalCost"
        Me.columnOrdersOrderTotalCost.ReadOnly = True
        Me.columnOrdersOrderTotalCost.Width = 100
        Me.columnOrdersOrderTotalCost.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrdersOrderTotalCost.Format = "C"
        '
        'columnOrdersOrderInactive
        '
        Me.columnOrdersOrderInactive.HeaderText = ""
        Me.columnOrdersOrderInactive.MappingName = "OrderInactive"
        Me.columnOrdersOrderInactive.ReadOnly = True
        Me.columnOrdersOrderInactive.Width = 0
        Me.columnOrdersOrderInactive.FalseValue = CType(False, Object)
        Me.columnOrdersOrderInactive.TrueValue = CType(True, Object)
        '
        'styleOrders
        '
        Me.styleOrders.DataGrid = Me.CustomerSalesRptViewDataGrid1
        Me.styleOrders.MappingName = "Orders"
        Me.styleOrders.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleOrders.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleOrders.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleOrders.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleOrders.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleOrders.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleOrders.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleOrders.LinkColor = System.Drawing.Color.Teal
        Me.styleOrders.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleOrders.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleOrders.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnOrdersOrderID, Me.columnOrdersOrderNo, Me.columnOrdersCompanyName, Me.columnOrdersOrderedDate, Me.columnOrdersOrderTotalWeight, Me.columnOrdersOrderTotalCost, Me.columnOrdersOrderInactive})
        '
        'CustomerSalesRptViewDataGrid1
        '
        Me.CustomerSalesRptViewDataGrid1.Visible = True
        Me.CustomerSalesRptViewDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.CustomerSalesRptViewDataGrid1.Name = "CustomerSalesRptViewDataGrid1"
        Me.CustomerSalesRptViewDataGrid1.Tag = "Orders"
        Me.CustomerSalesRptViewDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.CustomerSalesRptViewDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.CustomerSalesRptViewDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CustomerSalesRptViewDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.CustomerSalesRptViewDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CustomerSalesRptViewDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.CustomerSalesRptViewDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.CustomerSalesRptViewDataGrid1.CreateTableStyles = False
        Me.CustomerSalesRptViewDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CustomerSalesRptViewDataGrid1.FillAtStartup = False
        Me.CustomerSalesRptViewDataGrid1.FlatMode = True
        Me.CustomerSalesRptViewDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.CustomerSalesRptViewDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.CustomerSalesRptViewDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.CustomerSalesRptViewDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.CustomerSalesRptViewDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CustomerSalesRptViewDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.CustomerSalesRptViewDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.CustomerSalesRptViewDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.CustomerSalesRptViewDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.CustomerSalesRptViewDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.CustomerSalesRptViewDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.CustomerSalesRptViewDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleOrders})
        '
        'dgCustomerSalesRptViewUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CustomerSalesRptViewDataGrid1})
        Me.Name = "dgCustomerSalesRptViewUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf dgCustomerSalesRptViewUserDataGrid_Load
        CType(Me.CustomerSalesRptViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
