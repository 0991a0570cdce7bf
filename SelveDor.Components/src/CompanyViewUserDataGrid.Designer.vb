Partial Class CompanyViewUserDataGrid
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

#Region "Designer Generated Code"
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CompanyViewUserDataGrid))
        Me.CompanyViewDataGrid1 = New SelveDor.Components.CompanyViewDataGrid
        Me.styleCompany = New System.Windows.Forms.DataGridTableStyle
        Me.columnCompanyCompanyID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyCode = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyTel = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyTypeDesc = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyAddress = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanySuburbName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyPricingLevel = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyTruckRunNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyDeliveryPriority = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyInactive = New System.Windows.Forms.DataGridBoolColumn
        CType(Me.CompanyViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CompanyViewDataGrid1
        '
        Me.CompanyViewDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.CompanyViewDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyViewDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyViewDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CompanyViewDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.CompanyViewDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyViewDataGrid1.CreateTableStyles = False
        Me.CompanyViewDataGrid1.DataMember = ""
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
        Me.CompanyViewDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.CompanyViewDataGrid1.Name = "CompanyViewDataGrid1"
        Me.CompanyViewDataGrid1.ParameterblnInactive = False
        Me.CompanyViewDataGrid1.ParameterintDeliveryPriority = CType(0, Short)
        Me.CompanyViewDataGrid1.ParameterintTruckRunNo = CType(0, Short)
        Me.CompanyViewDataGrid1.ParameterstrCompanyName = ""
        Me.CompanyViewDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.CompanyViewDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyViewDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.CompanyViewDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyViewDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.CompanyViewDataGrid1.TabIndex = 0
        Me.CompanyViewDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleCompany})
        Me.CompanyViewDataGrid1.Tag = "Company"
        '
        'styleCompany
        '
        Me.styleCompany.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleCompany.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleCompany.DataGrid = Me.CompanyViewDataGrid1
        Me.styleCompany.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleCompany.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnCompanyCompanyID, Me.columnCompanyCompanyCode, Me.columnCompanyCompanyName, Me.columnCompanyCompanyTel, Me.columnCompanyCompanyTypeDesc, Me.columnCompanyCompanyAddress, Me.columnCompanySuburbName, Me.columnCompanyCompanyPricingLevel, Me.columnCompanyCompanyTruckRunNo, Me.columnCompanyCompanyDeliveryPriority, Me.columnCompanyCompanyInactive})
        Me.styleCompany.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleCompany.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleCompany.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleCompany.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleCompany.LinkColor = System.Drawing.Color.Teal
        Me.styleCompany.MappingName = "Company"
        Me.styleCompany.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleCompany.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        '
        'columnCompanyCompanyID
        '
        Me.columnCompanyCompanyID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnCompanyCompanyID.Format = ""
        Me.columnCompanyCompanyID.FormatInfo = Nothing
        Me.columnCompanyCompanyID.HeaderText = "ID"
        Me.columnCompanyCompanyID.MappingName = "CompanyID"
        Me.columnCompanyCompanyID.ReadOnly = True
        Me.columnCompanyCompanyID.Width = 64
        '
        'columnCompanyCompanyCode
        '
        Me.columnCompanyCompanyCode.Format = ""
        Me.columnCompanyCompanyCode.FormatInfo = Nothing
        Me.columnCompanyCompanyCode.HeaderText = "Code"
        Me.columnCompanyCompanyCode.MappingName = "CompanyCode"
        Me.columnCompanyCompanyCode.ReadOnly = True
        Me.columnCompanyCompanyCode.Width = 64
        '
        'columnCompanyCompanyName
        '
        Me.columnCompanyCompanyName.Format = ""
        Me.columnCompanyCompanyName.FormatInfo = Nothing
        Me.columnCompanyCompanyName.HeaderText = "Company Name"
        Me.columnCompanyCompanyName.MappingName = "CompanyName"
        Me.columnCompanyCompanyName.ReadOnly = True
        Me.columnCompanyCompanyName.Width = 240
        '
        'columnCompanyCompanyTel
        '
        Me.columnCompanyCompanyTel.Format = ""
        Me.columnCompanyCompanyTel.FormatInfo = Nothing
        Me.columnCompanyCompanyTel.HeaderText = "Phone"
        Me.columnCompanyCompanyTel.MappingName = "CompanyTel"
        Me.columnCompanyCompanyTel.ReadOnly = True
        Me.columnCompanyCompanyTel.Width = 120
        '
        'columnCompanyCompanyTypeDesc
        '
        Me.columnCompanyCompanyTypeDesc.Format = ""
        Me.columnCompanyCompanyTypeDesc.FormatInfo = Nothing
        Me.columnCompanyCompanyTypeDesc.HeaderText = "Type"
        Me.columnCompanyCompanyTypeDesc.MappingName = "CompanyTypeDesc"
        Me.columnCompanyCompanyTypeDesc.ReadOnly = True
        Me.columnCompanyCompanyTypeDesc.Width = 80
        '
        'columnCompanyCompanyAddress
        '
        Me.columnCompanyCompanyAddress.Format = ""
        Me.columnCompanyCompanyAddress.FormatInfo = Nothing
        Me.columnCompanyCompanyAddress.HeaderText = "Address"
        Me.columnCompanyCompanyAddress.MappingName = "CompanyAddress"
        Me.columnCompanyCompanyAddress.ReadOnly = True
        Me.columnCompanyCompanyAddress.Width = 160
        '
        'columnCompanySuburbName
        '
        Me.columnCompanySuburbName.Format = ""
        Me.columnCompanySuburbName.FormatInfo = Nothing
        Me.columnCompanySuburbName.HeaderText = "Suburb"
        Me.columnCompanySuburbName.MappingName = "SuburbName"
        Me.columnCompanySuburbName.ReadOnly = True
        Me.columnCompanySuburbName.Width = 80
        '
        'columnCompanyCompanyPricingLevel
        '
        Me.columnCompanyCompanyPricingLevel.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnCompanyCompanyPricingLevel.Format = ""
        Me.columnCompanyCompanyPricingLevel.FormatInfo = Nothing
        Me.columnCompanyCompanyPricingLevel.HeaderText = "Level"
        Me.columnCompanyCompanyPricingLevel.MappingName = "CompanyPricingLevel"
        Me.columnCompanyCompanyPricingLevel.ReadOnly = True
        Me.columnCompanyCompanyPricingLevel.Width = 64
        '
        'columnCompanyCompanyTruckRunNo
        '
        Me.columnCompanyCompanyTruckRunNo.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnCompanyCompanyTruckRunNo.Format = ""
        Me.columnCompanyCompanyTruckRunNo.FormatInfo = Nothing
        Me.columnCompanyCompanyTruckRunNo.HeaderText = "Run"
        Me.columnCompanyCompanyTruckRunNo.MappingName = "CompanyTruckRunNo"
        Me.columnCompanyCompanyTruckRunNo.ReadOnly = True
        Me.columnCompanyCompanyTruckRunNo.Width = 64
        '
        'columnCompanyCompanyDeliveryPriority
        '
        Me.columnCompanyCompanyDeliveryPriority.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnCompanyCompanyDeliveryPriority.Format = ""
        Me.columnCompanyCompanyDeliveryPriority.FormatInfo = Nothing
        Me.columnCompanyCompanyDeliveryPriority.HeaderText = "Priority"
        Me.columnCompanyCompanyDeliveryPriority.MappingName = "CompanyDeliveryPriority"
        Me.columnCompanyCompanyDeliveryPriority.ReadOnly = True
        Me.columnCompanyCompanyDeliveryPriority.Width = 64
        '
        'columnCompanyCompanyInactive
        '
        Me.columnCompanyCompanyInactive.FalseValue = CType(False, Object)
        Me.columnCompanyCompanyInactive.HeaderText = "Inactive"
        Me.columnCompanyCompanyInactive.MappingName = "CompanyInactive"
        Me.columnCompanyCompanyInactive.NullValue = resources.GetObject("columnCompanyCompanyInactive.NullValue")
        Me.columnCompanyCompanyInactive.ReadOnly = True
        Me.columnCompanyCompanyInactive.TrueValue = CType(True, Object)
        Me.columnCompanyCompanyInactive.Width = 64
        '
        'CompanyViewUserDataGrid
        '
        Me.Controls.Add(Me.CompanyViewDataGrid1)
        Me.Name = "CompanyViewUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        CType(Me.CompanyViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

#Region "Variable Declarations"
    Private CompanyViewDataGrid1 As SelveDor.Components.CompanyViewDataGrid
    Private styleCompany As System.Windows.Forms.DataGridTableStyle
    Private columnCompanyCompanyID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyTel As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyTypeDesc As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyAddress As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanySuburbName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyPricingLevel As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyTruckRunNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyDeliveryPriority As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyInactive As System.Windows.Forms.DataGridBoolColumn
#End Region

End Class
