Option Strict Off
Option Explicit On

Partial Class dgCompanyViewUserDataGrid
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

    'Required by the Windows UserControl Designer
    Private components As System.ComponentModel.IContainer = Nothing

    Protected m_FillAtStartup As Boolean = True


    'NOTE: The following procedure is required by the Windows UserControl Designer
    'It can be modified using the Windows UserControl Designer.  
    'Do not modify it using the code editor.
    Private CompanyViewDataGrid1 As SelveDor.Components.CompanyViewDataGrid
    Private styleCompany As System.Windows.Forms.DataGridTableStyle
    Private columnCompanyCompanyID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyTypeDesc As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyAddress As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanySuburbName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyStateName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanySuburbPostcode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyWebsite As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyPricingLevel As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyTruckRunNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyDeliveryPriority As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyTerminalNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyInactive As System.Windows.Forms.DataGridBoolColumn
    Private Sub InitializeComponent()
        Me.CompanyViewDataGrid1 = New SelveDor.Components.CompanyViewDataGrid
        CType(Me.CompanyViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleCompany = New System.Windows.Forms.DataGridTableStyle
        Me.columnCompanyCompanyID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyTypeDesc = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyAddress = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanySuburbName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyStateName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanySuburbPostcode = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyWebsite = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyPricingLevel = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyTruckRunNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyDeliveryPriority = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyTerminalNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyInactive = New System.Windows.Forms.DataGridBoolColumn
        Me.SuspendLayout()
        '
        'columnCompanyCompanyID
        '
        Me.columnCompanyCompanyID.HeaderText = ""
        Me.columnCompanyCompanyID.MappingName = "CompanyID"
        Me.columnCompanyCompanyID.ReadOnly = True
        Me.columnCompanyCompanyID.Width = 0
        Me.columnCompanyCompanyID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyCompanyName
        '
        Me.columnCompanyCompanyName.HeaderText = "Company"
        Me.columnCompanyCompanyName.MappingName = "CompanyName"
        Me.columnCompanyCompanyName.ReadOnly = True
        Me.columnCompanyCompanyName.Width = 200
        Me.columnCompanyCompanyName.Format = " "
        Me.columnCompanyCompanyName.FormatInfo = Nothing
        '
        'columnCompanyCompanyTypeDesc
        '
        Me.columnCompanyCompanyTypeDesc.HeaderText = "Type"
        Me.columnCompanyCompanyTypeDesc.MappingName = "CompanyTypeDesc"
        Me.columnCompanyCompanyTypeDesc.ReadOnly = True
        Me.columnCompanyCompanyTypeDesc.Width = 100
        Me.columnCompanyCompanyTypeDesc.Format = " "
        Me.columnCompanyCompanyTypeDesc.FormatInfo = Nothing
        '
        'columnCompanyCompanyAddress
        '
        Me.columnCompanyCompanyAddress.HeaderText = "Address"
        Me.columnCompanyCompanyAddress.MappingName = "CompanyAddress"
        Me.columnCompanyCompanyAddress.ReadOnly = True
        Me.columnCompanyCompanyAddress.Width = 120
        Me.columnCompanyCompanyAddress.Format = " "
        Me.columnCompanyCompanyAddress.FormatInfo = Nothing
        '
        'columnCompanySuburbName
        '
        Me.columnCompanySuburbName.HeaderText = "Suburb"
        Me.columnCompanySuburbName.MappingName = "SuburbName"
        Me.columnCompanySuburbName.ReadOnly = True
        Me.columnCompanySuburbName.Width = 80
        Me.columnCompanySuburbName.Format = " "
        Me.columnCompanySuburbName.FormatInfo = Nothing
        Me.columnCompanySuburbName.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        '
        'columnCompanyStateName
        '
        Me.columnCompanyStateName.HeaderText = "State"
        Me.columnCompanyStateName.MappingName = "StateName"
        Me.columnCompanyStateName.ReadOnly = True
        Me.columnCompanyStateName.Width = 80
        Me.columnCompanyStateName.Format = " "
        Me.columnCompanyStateName.FormatInfo = Nothing
        Me.columnCompanyStateName.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        '
        'columnCompanySuburbPostcode
        '
        Me.columnCompanySuburbPostcode.HeaderText = "Postcode"
        Me.columnCompanySuburbPostcode.MappingName = "SuburbPostcode"
        Me.columnCompanySuburbPostcode.ReadOnly = True
        Me.columnCompanySuburbPostcode.Width = 70
        Me.columnCompanySuburbPostcode.Format = " "
        Me.columnCompanySuburbPostcode.FormatInfo = Nothing
        Me.columnCompanySuburbPostcode.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        '
        'columnCompanyCompanyWebsite
        '
        Me.columnCompanyCompanyWebsite.HeaderText = "Website"
        Me.columnCompanyCompanyWebsite.MappingName = "CompanyWebsite"
        Me.columnCompanyCompanyWebsite.ReadOnly = True
        Me.columnCompanyCompanyWebsite.Width = 0
        Me.columnCompanyCompanyWebsite.Format = " "
        Me.columnCompanyCompanyWebsite.FormatInfo = Nothing
        '
        'columnCompanyCompanyPricingLevel
        '
        Me.columnCompanyCompanyPricingLevel.HeaderText = "Pric.g Lvl"
        Me.columnCompanyCompanyPricingLevel.MappingName = "CompanyPricingLevel"
        Me.columnCompanyCompanyPricingLevel.ReadOnly = True
        Me.columnCompanyCompanyPricingLevel.Width = 70
        Me.columnCompanyCompanyPricingLevel.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyCompanyTruckRunNo
        '
        Me.columnCompanyCompanyTruckRunNo.HeaderText = "Truck Run#"
        Me.columnCompanyCompanyTruckRunNo.MappingName = "CompanyTruckRunNo"
        Me.columnCompanyCompanyTruckRunNo.ReadOnly = True
        Me.columnCompanyCompanyTruckRunNo.Width = 70
        Me.columnCompanyCompanyTruckRunNo.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyCompanyDeliveryPriority
        '
        Me.columnCompanyCompanyDeliveryPriority.HeaderText = "Delivery Priority"
        Me.columnCompanyCompanyDeliveryPriority.MappingName = "CompanyDeliveryPriority"
        Me.columnCompanyCompanyDeliveryPriority.ReadOnly = True
        Me.columnCompanyCompanyDeliveryPriority.Width = 70
        Me.columnCompanyCompanyDeliveryPriority.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyCompanyTerminalNo
        '
        Me.columnCompanyCompanyTerminalNo.HeaderText = "Terminal#"
        Me.columnCompanyCompanyTerminalNo.MappingName = "CompanyTerminalNo"
        Me.columnCompanyCompanyTerminalNo.ReadOnly = True
        Me.columnCompanyCompanyTerminalNo.Width = 70
        Me.columnCompanyCompanyTerminalNo.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyCompanyInactive
        '
        Me.columnCompanyCompanyInactive.HeaderText = "Inactive"
        Me.columnCompanyCompanyInactive.MappingName = "CompanyInactive"
        Me.columnCompanyCompanyInactive.ReadOnly = True
        Me.columnCompanyCompanyInactive.Width = 70
        Me.columnCompanyCompanyInactive.FalseValue = False
        Me.columnCompanyCompanyInactive.TrueValue = True
        '
        'styleCompany
        '
        Me.styleCompany.DataGrid = Me.CompanyViewDataGrid1
        Me.styleCompany.MappingName = "Company"
        Me.styleCompany.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleCompany.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleCompany.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleCompany.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleCompany.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleCompany.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleCompany.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleCompany.LinkColor = System.Drawing.Color.Teal
        Me.styleCompany.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleCompany.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleCompany.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnCompanyCompanyID, Me.columnCompanyCompanyName, Me.columnCompanyCompanyTypeDesc, Me.columnCompanyCompanyAddress, Me.columnCompanySuburbName, Me.columnCompanyStateName, Me.columnCompanySuburbPostcode, Me.columnCompanyCompanyWebsite, Me.columnCompanyCompanyPricingLevel, Me.columnCompanyCompanyTruckRunNo, Me.columnCompanyCompanyDeliveryPriority, Me.columnCompanyCompanyTerminalNo, Me.columnCompanyCompanyInactive})
        '
        'CompanyViewDataGrid1
        '
        Me.CompanyViewDataGrid1.Visible = True
        Me.CompanyViewDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.CompanyViewDataGrid1.Name = "CompanyViewDataGrid1"
        Me.CompanyViewDataGrid1.Tag = "Company"
        Me.CompanyViewDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.CompanyViewDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.CompanyViewDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyViewDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyViewDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CompanyViewDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.CompanyViewDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyViewDataGrid1.CreateTableStyles = False
        Me.CompanyViewDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CompanyViewDataGrid1.FillAtStartup = False
        Me.CompanyViewDataGrid1.FlatMode = True
        Me.CompanyViewDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.CompanyViewDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyViewDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.CompanyViewDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.CompanyViewDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CompanyViewDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyViewDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.CompanyViewDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.CompanyViewDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyViewDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.CompanyViewDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyViewDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleCompany})
        '
        'dgCompanyViewUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CompanyViewDataGrid1})
        Me.Name = "dgCompanyViewUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.dgCompanyViewUserDataGrid_Load
        CType(Me.CompanyViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
