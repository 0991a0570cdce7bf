Partial Class DeliveryViewUserDataGrid
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    Private DeliveryViewDataGrid1 As DeliveryViewDataGrid
    Private styleDeliveryDetails As System.Windows.Forms.DataGridTableStyle
    Private columnDeliveryDetailsDeliveryID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsVehicleID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsCarPlate As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsEmployeeID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsEmployeeFirstName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsEmployeeLastName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsDeliveryDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnDeliveryDetailsOrderID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsOrderNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsCompanyID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsCompanyAddress As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsSuburbID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsSuburbName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsStateID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsStateName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsSuburbPostcode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsOrderTotalWeight As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsOrderTotalCost As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsOrderHalfPackaged As System.Windows.Forms.DataGridBoolColumn
    Private columnDeliveryDetailsOrderPackaged As System.Windows.Forms.DataGridBoolColumn
    Private columnDeliveryDetailsDeliveryPriority As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsDeliveryInstructions As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsOrderPickup As System.Windows.Forms.DataGridBoolColumn

#Region " Component Designer generated code "

    'Required by the Windows Form Designer
    Private Sub InitializeComponent()
        Me.DeliveryViewDataGrid1 = New SelveDor.Components.DeliveryViewDataGrid
        CType(Me.DeliveryViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleDeliveryDetails = New System.Windows.Forms.DataGridTableStyle()
        Me.columnDeliveryDetailsDeliveryID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsVehicleID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsCarPlate = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsEmployeeID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsEmployeeFirstName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsEmployeeLastName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsDeliveryDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn()
        Me.columnDeliveryDetailsOrderID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsOrderNo = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsCompanyID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsCompanyName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsCompanyAddress = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsSuburbID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsSuburbName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsStateID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsStateName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsSuburbPostcode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsOrderTotalWeight = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsOrderTotalCost = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsOrderHalfPackaged = New System.Windows.Forms.DataGridBoolColumn()
        Me.columnDeliveryDetailsOrderPackaged = New System.Windows.Forms.DataGridBoolColumn()
        Me.columnDeliveryDetailsDeliveryPriority = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsDeliveryInstructions = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnDeliveryDetailsOrderPickup = New System.Windows.Forms.DataGridBoolColumn()
        Me.SuspendLayout()
        '
        'columnDeliveryDetailsDeliveryID
        '
        Me.columnDeliveryDetailsDeliveryID.HeaderText = "Delivery ID"
        Me.columnDeliveryDetailsDeliveryID.MappingName = "DeliveryID"
        Me.columnDeliveryDetailsDeliveryID.ReadOnly = True
        Me.columnDeliveryDetailsDeliveryID.Width = 88
        Me.columnDeliveryDetailsDeliveryID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnDeliveryDetailsVehicleID
        '
        Me.columnDeliveryDetailsVehicleID.HeaderText = "Vehicle ID"
        Me.columnDeliveryDetailsVehicleID.MappingName = "VehicleID"
        Me.columnDeliveryDetailsVehicleID.ReadOnly = True
        Me.columnDeliveryDetailsVehicleID.Width = 80
        Me.columnDeliveryDetailsVehicleID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnDeliveryDetailsCarPlate
        '
        Me.columnDeliveryDetailsCarPlate.HeaderText = "Car Plate"
        Me.columnDeliveryDetailsCarPlate.MappingName = "CarPlate"
        Me.columnDeliveryDetailsCarPlate.ReadOnly = True
        Me.columnDeliveryDetailsCarPlate.Width = 400
        Me.columnDeliveryDetailsCarPlate.Format = " "
        Me.columnDeliveryDetailsCarPlate.FormatInfo = Nothing
        '
        'columnDeliveryDetailsEmployeeID
        '
        Me.columnDeliveryDetailsEmployeeID.HeaderText = "Employee ID"
        Me.columnDeliveryDetailsEmployeeID.MappingName = "EmployeeID"
        Me.columnDeliveryDetailsEmployeeID.ReadOnly = True
        Me.columnDeliveryDetailsEmployeeID.Width = 88
        Me.columnDeliveryDetailsEmployeeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnDeliveryDetailsEmployeeFirstName
        '
        Me.columnDeliveryDetailsEmployeeFirstName.HeaderText = "Employee First Name"
        Me.columnDeliveryDetailsEmployeeFirstName.MappingName = "EmployeeFirstName"
        Me.columnDeliveryDetailsEmployeeFirstName.ReadOnly = True
        Me.columnDeliveryDetailsEmployeeFirstName.Width = 400
        Me.columnDeliveryDetailsEmployeeFirstName.Format = " "
        Me.columnDeliveryDetailsEmployeeFirstName.FormatInfo = Nothing
        '
        'columnDeliveryDetailsEmployeeLastName
        '
        Me.columnDeliveryDetailsEmployeeLastName.HeaderText = "Employee Last Name"
        Me.columnDeliveryDetailsEmployeeLastName.MappingName = "EmployeeLastName"
        Me.columnDeliveryDetailsEmployeeLastName.ReadOnly = True
        Me.columnDeliveryDetailsEmployeeLastName.Width = 400
        Me.columnDeliveryDetailsEmployeeLastName.Format = " "
        Me.columnDeliveryDetailsEmployeeLastName.FormatInfo = Nothing
        '
        'columnDeliveryDetailsDeliveryDate
        '
        Me.columnDeliveryDetailsDeliveryDate.HeaderText = "Delivery Date"
        Me.columnDeliveryDetailsDeliveryDate.MappingName = "DeliveryDate"
        Me.columnDeliveryDetailsDeliveryDate.ReadOnly = True
        Me.columnDeliveryDetailsDeliveryDate.Width = 104
        '
        'columnDeliveryDetailsOrderID
        '
        Me.columnDeliveryDetailsOrderID.HeaderText = "Order ID"
        Me.columnDeliveryDetailsOrderID.MappingName = "OrderID"
        Me.columnDeliveryDetailsOrderID.ReadOnly = True
        Me.columnDeliveryDetailsOrderID.Width = 64
        Me.columnDeliveryDetailsOrderID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnDeliveryDetailsOrderNo
        '
        Me.columnDeliveryDetailsOrderNo.HeaderText = "Order No"
        Me.columnDeliveryDetailsOrderNo.MappingName = "OrderNo"
        Me.columnDeliveryDetailsOrderNo.ReadOnly = True
        Me.columnDeliveryDetailsOrderNo.Width = 80
        Me.columnDeliveryDetailsOrderNo.Format = " "
        Me.columnDeliveryDetailsOrderNo.FormatInfo = Nothing
        '
        'columnDeliveryDetailsCompanyID
        '
        Me.columnDeliveryDetailsCompanyID.HeaderText = "Company ID"
        Me.columnDeliveryDetailsCompanyID.MappingName = "CompanyID"
        Me.columnDeliveryDetailsCompanyID.ReadOnly = True
        Me.columnDeliveryDetailsCompanyID.Width = 80
        Me.columnDeliveryDetailsCompanyID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnDeliveryDetailsCompanyName
        '
        Me.columnDeliveryDetailsCompanyName.HeaderText = "Company Name"
        Me.columnDeliveryDetailsCompanyName.MappingName = "CompanyName"
        Me.columnDeliveryDetailsCompanyName.ReadOnly = True
        Me.columnDeliveryDetailsCompanyName.Width = 400
        Me.columnDeliveryDetailsCompanyName.Format = " "
        Me.columnDeliveryDetailsCompanyName.FormatInfo = Nothing
        '
        'columnDeliveryDetailsCompanyAddress
        '
        Me.columnDeliveryDetailsCompanyAddress.HeaderText = "Company Address"
        Me.columnDeliveryDetailsCompanyAddress.MappingName = "CompanyAddress"
        Me.columnDeliveryDetailsCompanyAddress.ReadOnly = True
        Me.columnDeliveryDetailsCompanyAddress.Width = 600
        Me.columnDeliveryDetailsCompanyAddress.Format = " "
        Me.columnDeliveryDetailsCompanyAddress.FormatInfo = Nothing
        '
        'columnDeliveryDetailsSuburbID
        '
        Me.columnDeliveryDetailsSuburbID.HeaderText = "Suburb ID"
        Me.columnDeliveryDetailsSuburbID.MappingName = "SuburbID"
        Me.columnDeliveryDetailsSuburbID.ReadOnly = True
        Me.columnDeliveryDetailsSuburbID.Width = 72
        Me.columnDeliveryDetailsSuburbID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnDeliveryDetailsSuburbName
        '
        Me.columnDeliveryDetailsSuburbName.HeaderText = "Suburb Name"
        Me.columnDeliveryDetailsSuburbName.MappingName = "SuburbName"
        Me.columnDeliveryDetailsSuburbName.ReadOnly = True
        Me.columnDeliveryDetailsSuburbName.Width = 400
        Me.columnDeliveryDetailsSuburbName.Format = " "
        Me.columnDeliveryDetailsSuburbName.FormatInfo = Nothing
        '
        'columnDeliveryDetailsStateID
        '
        Me.columnDeliveryDetailsStateID.HeaderText = "State ID"
        Me.columnDeliveryDetailsStateID.MappingName = "StateID"
        Me.columnDeliveryDetailsStateID.ReadOnly = True
        Me.columnDeliveryDetailsStateID.Width = 64
        Me.columnDeliveryDetailsStateID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnDeliveryDetailsStateName
        '
        Me.columnDeliveryDetailsStateName.HeaderText = "State Name"
        Me.columnDeliveryDetailsStateName.MappingName = "StateName"
        Me.columnDeliveryDetailsStateName.ReadOnly = True
        Me.columnDeliveryDetailsStateName.Width = 400
        Me.columnDeliveryDetailsStateName.Format = " "
        Me.columnDeliveryDetailsStateName.FormatInfo = Nothing
        '
        'columnDeliveryDetailsSuburbPostcode
        '
        Me.columnDeliveryDetailsSuburbPostcode.HeaderText = "Suburb Postcode"
        Me.columnDeliveryDetailsSuburbPostcode.MappingName = "SuburbPostcode"
        Me.columnDeliveryDetailsSuburbPostcode.ReadOnly = True
        Me.columnDeliveryDetailsSuburbPostcode.Width = 120
        Me.columnDeliveryDetailsSuburbPostcode.Format = " "
        Me.columnDeliveryDetailsSuburbPostcode.FormatInfo = Nothing
        '
        'columnDeliveryDetailsOrderTotalWeight
        '
        Me.columnDeliveryDetailsOrderTotalWeight.HeaderText = "Order Total Weight"
        Me.columnDeliveryDetailsOrderTotalWeight.MappingName = "OrderTotalWeight"
        Me.columnDeliveryDetailsOrderTotalWeight.ReadOnly = True
        Me.columnDeliveryDetailsOrderTotalWeight.Width = 144
        Me.columnDeliveryDetailsOrderTotalWeight.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnDeliveryDetailsOrderTotalWeight.Format = "F2"
        '
        'columnDeliveryDetailsOrderTotalCost
        '
        Me.columnDeliveryDetailsOrderTotalCost.HeaderText = "Order Total Cost"
        Me.columnDeliveryDetailsOrderTotalCost.MappingName = "OrderTotalCost"
        Me.columnDeliveryDetailsOrderTotalCost.ReadOnly = True
        Me.columnDeliveryDetailsOrderTotalCost.Width = 128
        Me.columnDeliveryDetailsOrderTotalCost.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnDeliveryDetailsOrderTotalCost.Format = "F2"
        '
        'columnDeliveryDetailsOrderHalfPackaged
        '
        Me.columnDeliveryDetailsOrderHalfPackaged.HeaderText = "Order Half Packaged"
        Me.columnDeliveryDetailsOrderHalfPackaged.MappingName = "OrderHalfPackaged"
        Me.columnDeliveryDetailsOrderHalfPackaged.ReadOnly = True
        Me.columnDeliveryDetailsOrderHalfPackaged.Width = 152
        Me.columnDeliveryDetailsOrderHalfPackaged.FalseValue = False
        Me.columnDeliveryDetailsOrderHalfPackaged.TrueValue = True
        '
        'columnDeliveryDetailsOrderPackaged
        '
        Me.columnDeliveryDetailsOrderPackaged.HeaderText = "Order Packaged"
        Me.columnDeliveryDetailsOrderPackaged.MappingName = "OrderPackaged"
        Me.columnDeliveryDetailsOrderPackaged.ReadOnly = True
        Me.columnDeliveryDetailsOrderPackaged.Width = 112
        Me.columnDeliveryDetailsOrderPackaged.FalseValue = False
        Me.columnDeliveryDetailsOrderPackaged.TrueValue = True
        '
        'columnDeliveryDetailsDeliveryPriority
        '
        Me.columnDeliveryDetailsDeliveryPriority.HeaderText = "Delivery Priority"
        Me.columnDeliveryDetailsDeliveryPriority.MappingName = "DeliveryPriority"
        Me.columnDeliveryDetailsDeliveryPriority.ReadOnly = True
        Me.columnDeliveryDetailsDeliveryPriority.Width = 136
        Me.columnDeliveryDetailsDeliveryPriority.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnDeliveryDetailsDeliveryInstructions
        '
        Me.columnDeliveryDetailsDeliveryInstructions.HeaderText = "Delivery Instructions"
        Me.columnDeliveryDetailsDeliveryInstructions.MappingName = "DeliveryInstructions"
        Me.columnDeliveryDetailsDeliveryInstructions.ReadOnly = True
        Me.columnDeliveryDetailsDeliveryInstructions.Width = 600
        Me.columnDeliveryDetailsDeliveryInstructions.Format = " "
        Me.columnDeliveryDetailsDeliveryInstructions.FormatInfo = Nothing
        '
        'columnDeliveryDetailsOrderPickup
        '
        Me.columnDeliveryDetailsOrderPickup.HeaderText = "Order Pickup"
        Me.columnDeliveryDetailsOrderPickup.MappingName = "OrderPickup"
        Me.columnDeliveryDetailsOrderPickup.ReadOnly = True
        Me.columnDeliveryDetailsOrderPickup.Width = 96
        Me.columnDeliveryDetailsOrderPickup.FalseValue = False
        Me.columnDeliveryDetailsOrderPickup.TrueValue = True
        '
        'styleDeliveryDetails
        '
        Me.styleDeliveryDetails.DataGrid = Me.DeliveryViewDataGrid1
        Me.styleDeliveryDetails.MappingName = "DeliveryDetails"
        Me.styleDeliveryDetails.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleDeliveryDetails.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleDeliveryDetails.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleDeliveryDetails.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleDeliveryDetails.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleDeliveryDetails.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleDeliveryDetails.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleDeliveryDetails.LinkColor = System.Drawing.Color.Teal
        Me.styleDeliveryDetails.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleDeliveryDetails.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleDeliveryDetails.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnDeliveryDetailsDeliveryID, Me.columnDeliveryDetailsVehicleID, Me.columnDeliveryDetailsCarPlate, Me.columnDeliveryDetailsEmployeeID, Me.columnDeliveryDetailsEmployeeFirstName, Me.columnDeliveryDetailsEmployeeLastName, Me.columnDeliveryDetailsDeliveryDate, Me.columnDeliveryDetailsOrderID, Me.columnDeliveryDetailsOrderNo, Me.columnDeliveryDetailsCompanyID, Me.columnDeliveryDetailsCompanyName, Me.columnDeliveryDetailsCompanyAddress, Me.columnDeliveryDetailsSuburbID, Me.columnDeliveryDetailsSuburbName, Me.columnDeliveryDetailsStateID, Me.columnDeliveryDetailsStateName, Me.columnDeliveryDetailsSuburbPostcode, Me.columnDeliveryDetailsOrderTotalWeight, Me.columnDeliveryDetailsOrderTotalCost, Me.columnDeliveryDetailsOrderHalfPackaged, Me.columnDeliveryDetailsOrderPackaged, Me.columnDeliveryDetailsDeliveryPriority, Me.columnDeliveryDetailsDeliveryInstructions, Me.columnDeliveryDetailsOrderPickup})
        '
        'DeliveryViewDataGrid1
        '
        Me.DeliveryViewDataGrid1.Visible = True
        Me.DeliveryViewDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.DeliveryViewDataGrid1.Name = "DeliveryViewDataGrid1"
        Me.DeliveryViewDataGrid1.Tag = "DeliveryDetails"
        Me.DeliveryViewDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.DeliveryViewDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.DeliveryViewDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DeliveryViewDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DeliveryViewDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DeliveryViewDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.DeliveryViewDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.DeliveryViewDataGrid1.CreateTableStyles = False
        Me.DeliveryViewDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DeliveryViewDataGrid1.FillAtStartup = False
        Me.DeliveryViewDataGrid1.FlatMode = True
        Me.DeliveryViewDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.DeliveryViewDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.DeliveryViewDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.DeliveryViewDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.DeliveryViewDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.DeliveryViewDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.DeliveryViewDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.DeliveryViewDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.DeliveryViewDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.DeliveryViewDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.DeliveryViewDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.DeliveryViewDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleDeliveryDetails})
        '
        'DeliveryViewUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.DeliveryViewDataGrid1})
        Me.Name = "DeliveryViewUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        CType(Me.DeliveryViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
