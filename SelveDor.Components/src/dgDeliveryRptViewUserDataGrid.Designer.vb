Imports Deklarit.WinHelper

Partial Public Class dgDeliveryRptViewUserDataGrid
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.DeliveryRptViewDataGrid1 = New DeliveryRptViewDataGrid
        CType(Me.DeliveryRptViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleDeliveryDetails = New System.Windows.Forms.DataGridTableStyle
        Me.columnDeliveryDetailsDeliveryID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnDeliveryDetailsDeliveryDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        Me.columnDeliveryDetailsCarPlate = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnDeliveryDetailsEmployeeFirstName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnDeliveryDetailsEmployeeLastName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnDeliveryDetailsDeliveryPriority = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnDeliveryDetailsDeliveryInstructions = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnDeliveryDetailsOrderID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnDeliveryDetailsOrderNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnDeliveryDetailsCompanyName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnDeliveryDetailsCompanyAddress = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnDeliveryDetailsSuburbName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnDeliveryDetailsStateName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnDeliveryDetailsCompanyPostcode = New System.Windows.Forms.DataGridTextBoxColumn
        Me.SuspendLayout()
        '
        'columnDeliveryDetailsDeliveryID
        '
        Me.columnDeliveryDetailsDeliveryID.HeaderText = ""
        Me.columnDeliveryDetailsDeliveryID.MappingName = "DeliveryID"
        Me.columnDeliveryDetailsDeliveryID.ReadOnly = True
        Me.columnDeliveryDetailsDeliveryID.Width = 0
        Me.columnDeliveryDetailsDeliveryID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnDeliveryDetailsDeliveryDate
        '
        Me.columnDeliveryDetailsDeliveryDate.HeaderText = "Delivery Date"
        Me.columnDeliveryDetailsDeliveryDate.MappingName = "DeliveryDate"
        Me.columnDeliveryDetailsDeliveryDate.ReadOnly = True
        Me.columnDeliveryDetailsDeliveryDate.Width = 100
        '
        'columnDeliveryDetailsCarPlate
        '
        Me.columnDeliveryDetailsCarPlate.HeaderText = "Car Plate"
        Me.columnDeliveryDetailsCarPlate.MappingName = "CarPlate"
        Me.columnDeliveryDetailsCarPlate.ReadOnly = True
        Me.columnDeliveryDetailsCarPlate.Width = 100
        Me.columnDeliveryDetailsCarPlate.Format = " "
        Me.columnDeliveryDetailsCarPlate.FormatInfo = Nothing
        '
        'columnDeliveryDetailsEmployeeFirstName
        '
        Me.columnDeliveryDetailsEmployeeFirstName.HeaderText = "First Name"
        Me.columnDeliveryDetailsEmployeeFirstName.MappingName = "EmployeeFirstName"
        Me.columnDeliveryDetailsEmployeeFirstName.ReadOnly = True
        Me.columnDeliveryDetailsEmployeeFirstName.Width = 100
        Me.columnDeliveryDetailsEmployeeFirstName.Format = " "
        Me.columnDeliveryDetailsEmployeeFirstName.FormatInfo = Nothing
        '
        'columnDeliveryDetailsEmployeeLastName
        '
        Me.columnDeliveryDetailsEmployeeLastName.HeaderText = "Last Name"
        Me.columnDeliveryDetailsEmployeeLastName.MappingName = "EmployeeLastName"
        Me.columnDeliveryDetailsEmployeeLastName.ReadOnly = True
        Me.columnDeliveryDetailsEmployeeLastName.Width = 100
        Me.columnDeliveryDetailsEmployeeLastName.Format = " "
        Me.columnDeliveryDetailsEmployeeLastName.FormatInfo = Nothing
        '
        'columnDeliveryDetailsDeliveryPriority
        '
        Me.columnDeliveryDetailsDeliveryPriority.HeaderText = "Priority"
        Me.columnDeliveryDetailsDeliveryPriority.MappingName = "DeliveryPriority"
        Me.columnDeliveryDetailsDeliveryPriority.ReadOnly = True
        Me.columnDeliveryDetailsDeliveryPriority.Width = 60
        Me.columnDeliveryDetailsDeliveryPriority.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnDeliveryDetailsDeliveryInstructions
        '
        Me.columnDeliveryDetailsDeliveryInstructions.HeaderText = "Instructions"
        Me.columnDeliveryDetailsDeliveryInstructions.MappingName = "DeliveryInstructions"
        Me.columnDeliveryDetailsDeliveryInstructions.ReadOnly = True
        Me.columnDeliveryDetailsDeliveryInstructions.Width = 150
        Me.columnDeliveryDetailsDeliveryInstructions.Format = " "
        Me.columnDeliveryDetailsDeliveryInstructions.FormatInfo = Nothing
        '
        'columnDeliveryDetailsOrderID
        '
        Me.columnDeliveryDetailsOrderID.HeaderText = ""
        Me.columnDeliveryDetailsOrderID.MappingName = "OrderID"
        Me.columnDeliveryDetailsOrderID.ReadOnly = True
        Me.columnDeliveryDetailsOrderID.Width = 0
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
        'columnDeliveryDetailsCompanyName
        '
        Me.columnDeliveryDetailsCompanyName.HeaderText = "Company Name"
        Me.columnDeliveryDetailsCompanyName.MappingName = "CompanyName"
        Me.columnDeliveryDetailsCompanyName.ReadOnly = True
        Me.columnDeliveryDetailsCompanyName.Width = 150
        Me.columnDeliveryDetailsCompanyName.Format = " "
        Me.columnDeliveryDetailsCompanyName.FormatInfo = Nothing
        '
        'columnDeliveryDetailsCompanyAddress
        '
        Me.columnDeliveryDetailsCompanyAddress.HeaderText = "Address"
        Me.columnDeliveryDetailsCompanyAddress.MappingName = "CompanyAddress"
        Me.columnDeliveryDetailsCompanyAddress.ReadOnly = True
        Me.columnDeliveryDetailsCompanyAddress.Width = 200
        Me.columnDeliveryDetailsCompanyAddress.Format = " "
        Me.columnDeliveryDetailsCompanyAddress.FormatInfo = Nothing
        '
        'columnDeliveryDetailsSuburbName
        '
        Me.columnDeliveryDetailsSuburbName.HeaderText = "Suburb"
        Me.columnDeliveryDetailsSuburbName.MappingName = "SuburbName"
        Me.columnDeliveryDetailsSuburbName.ReadOnly = True
        Me.columnDeliveryDetailsSuburbName.Width = 80
        Me.columnDeliveryDetailsSuburbName.Format = " "
        Me.columnDeliveryDetailsSuburbName.FormatInfo = Nothing
        '
        'columnDeliveryDetailsStateName
        '
        Me.columnDeliveryDetailsStateName.HeaderText = "State"
        Me.columnDeliveryDetailsStateName.MappingName = "StateName"
        Me.columnDeliveryDetailsStateName.ReadOnly = True
        Me.columnDeliveryDetailsStateName.Width = 80
        Me.columnDeliveryDetailsStateName.Format = " "
        Me.columnDeliveryDetailsStateName.FormatInfo = Nothing
        '
        'columnDeliveryDetailsCompanyPostcode
        '
        Me.columnDeliveryDetailsCompanyPostcode.HeaderText = "Postcode"
        Me.columnDeliveryDetailsCompanyPostcode.MappingName = "SuburbPostcode"
        Me.columnDeliveryDetailsCompanyPostcode.ReadOnly = True
        Me.columnDeliveryDetailsCompanyPostcode.Width = 80
        Me.columnDeliveryDetailsCompanyPostcode.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'styleDeliveryDetails
        '
        Me.styleDeliveryDetails.DataGrid = Me.DeliveryRptViewDataGrid1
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
        Me.styleDeliveryDetails.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnDeliveryDetailsDeliveryID, Me.columnDeliveryDetailsDeliveryDate, Me.columnDeliveryDetailsCarPlate, Me.columnDeliveryDetailsEmployeeFirstName, Me.columnDeliveryDetailsEmployeeLastName, Me.columnDeliveryDetailsDeliveryPriority, Me.columnDeliveryDetailsDeliveryInstructions, Me.columnDeliveryDetailsOrderID, Me.columnDeliveryDetailsOrderNo, Me.columnDeliveryDetailsCompanyName, Me.columnDeliveryDetailsCompanyAddress, Me.columnDeliveryDetailsSuburbName, Me.columnDeliveryDetailsStateName, Me.columnDeliveryDetailsCompanyPostcode})
        '
        'DeliveryRptViewDataGrid1
        '
        Me.DeliveryRptViewDataGrid1.Visible = True
        Me.DeliveryRptViewDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.DeliveryRptViewDataGrid1.Name = "DeliveryRptViewDataGrid1"
        Me.DeliveryRptViewDataGrid1.Tag = "DeliveryDetails"
        Me.DeliveryRptViewDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.DeliveryRptViewDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.DeliveryRptViewDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DeliveryRptViewDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DeliveryRptViewDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DeliveryRptViewDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.DeliveryRptViewDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.DeliveryRptViewDataGrid1.CreateTableStyles = False
        Me.DeliveryRptViewDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DeliveryRptViewDataGrid1.FillAtStartup = False
        Me.DeliveryRptViewDataGrid1.FlatMode = True
        Me.DeliveryRptViewDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.DeliveryRptViewDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.DeliveryRptViewDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.DeliveryRptViewDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.DeliveryRptViewDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.DeliveryRptViewDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.DeliveryRptViewDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.DeliveryRptViewDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.DeliveryRptViewDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.DeliveryRptViewDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.DeliveryRptViewDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.DeliveryRptViewDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleDeliveryDetails})
        '
        'dgDeliveryRptViewUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.DeliveryRptViewDataGrid1})
        Me.Name = "dgDeliveryRptViewUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.dgDeliveryRptViewUserDataGrid_Load
        CType(Me.DeliveryRptViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private DeliveryRptViewDataGrid1 As DeliveryRptViewDataGrid
    Private styleDeliveryDetails As System.Windows.Forms.DataGridTableStyle
    Private columnDeliveryDetailsDeliveryID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsDeliveryDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnDeliveryDetailsCarPlate As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsEmployeeFirstName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsEmployeeLastName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsDeliveryPriority As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsDeliveryInstructions As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsOrderID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsOrderNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsCompanyAddress As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsSuburbName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsStateName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnDeliveryDetailsCompanyPostcode As System.Windows.Forms.DataGridTextBoxColumn
End Class
