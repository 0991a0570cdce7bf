Option Strict On
Option Explicit On
Imports Deklarit.Components

Partial Class dgCompanyUserDataGrid
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    Private CompanyDataGrid1 As CompanyDataGrid

    Private styleCompany As System.Windows.Forms.DataGridTableStyle
    Private columnCompanyCompanyID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanySuburbID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyAddress As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyStateID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanySuburbPostcode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyWebsite As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyTypeID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyTypeDesc As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyPricingLevel As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyInactive As System.Windows.Forms.DataGridBoolColumn
    Private columnCompanyCompanyTruckRunNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyDeliveryPriority As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyTerminalNo As System.Windows.Forms.DataGridTextBoxColumn

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.CompanyDataGrid1 = New CompanyDataGrid
        CType(Me.CompanyDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleCompany = New System.Windows.Forms.DataGridTableStyle
        Me.columnCompanyCompanyID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanySuburbID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyAddress = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyStateID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanySuburbPostcode = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyWebsite = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyTypeID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyTypeDesc = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyPricingLevel = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyInactive = New System.Windows.Forms.DataGridBoolColumn
        Me.columnCompanyCompanyTruckRunNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyDeliveryPriority = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyCompanyTerminalNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.SuspendLayout()
        '
        'columnCompanyCompanyID
        '
        Me.columnCompanyCompanyID.HeaderText = ""
        Me.columnCompanyCompanyID.MappingName = "CompanyID"
        Me.columnCompanyCompanyID.ReadOnly = False
        Me.columnCompanyCompanyID.Width = 0
        Me.columnCompanyCompanyID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanySuburbID
        '
        Me.columnCompanySuburbID.HeaderText = ""
        Me.columnCompanySuburbID.MappingName = "SuburbID"
        Me.columnCompanySuburbID.ReadOnly = False
        Me.columnCompanySuburbID.Width = 0
        Me.columnCompanySuburbID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyCompanyName
        '
        Me.columnCompanyCompanyName.HeaderText = "Company"
        Me.columnCompanyCompanyName.MappingName = "CompanyName"
        Me.columnCompanyCompanyName.ReadOnly = False
        Me.columnCompanyCompanyName.Width = 150
        Me.columnCompanyCompanyName.Format = " "
        Me.columnCompanyCompanyName.FormatInfo = Nothing
        '
        'columnCompanyCompanyAddress
        '
        Me.columnCompanyCompanyAddress.HeaderText = "Address"
        Me.columnCompanyCompanyAddress.MappingName = "CompanyAddress"
        Me.columnCompanyCompanyAddress.ReadOnly = False
        Me.columnCompanyCompanyAddress.Width = 150
        Me.columnCompanyCompanyAddress.Format = " "
        Me.columnCompanyCompanyAddress.FormatInfo = Nothing
        '
        'columnCompanyStateID
        '
        Me.columnCompanyStateID.HeaderText = ""
        Me.columnCompanyStateID.MappingName = "StateID"
        Me.columnCompanyStateID.ReadOnly = False
        Me.columnCompanyStateID.Width = 0
        Me.columnCompanyStateID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanySuburbPostcode
        '
        Me.columnCompanySuburbPostcode.HeaderText = "Postcode"
        Me.columnCompanySuburbPostcode.MappingName = "SuburbPostcode"
        Me.columnCompanySuburbPostcode.ReadOnly = True
        Me.columnCompanySuburbPostcode.Width = 80
        Me.columnCompanySuburbPostcode.Format = " "
        Me.columnCompanySuburbPostcode.FormatInfo = Nothing
        '
        'columnCompanyCompanyWebsite
        '
        Me.columnCompanyCompanyWebsite.HeaderText = ""
        Me.columnCompanyCompanyWebsite.MappingName = "CompanyWebsite"
        Me.columnCompanyCompanyWebsite.ReadOnly = False
        Me.columnCompanyCompanyWebsite.Width = 0
        Me.columnCompanyCompanyWebsite.Format = " "
        Me.columnCompanyCompanyWebsite.FormatInfo = Nothing
        '
        'columnCompanyCompanyTypeID
        '
        Me.columnCompanyCompanyTypeID.HeaderText = ""
        Me.columnCompanyCompanyTypeID.MappingName = "CompanyTypeID"
        Me.columnCompanyCompanyTypeID.ReadOnly = False
        Me.columnCompanyCompanyTypeID.Width = 0
        Me.columnCompanyCompanyTypeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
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
        'columnCompanyCompanyPricingLevel
        '
        Me.columnCompanyCompanyPricingLevel.HeaderText = ""
        Me.columnCompanyCompanyPricingLevel.MappingName = "CompanyPricingLevel"
        Me.columnCompanyCompanyPricingLevel.ReadOnly = False
        Me.columnCompanyCompanyPricingLevel.Width = 0
        Me.columnCompanyCompanyPricingLevel.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyCompanyInactive
        '
        Me.columnCompanyCompanyInactive.HeaderText = "Inactive"
        Me.columnCompanyCompanyInactive.MappingName = "CompanyInactive"
        Me.columnCompanyCompanyInactive.ReadOnly = False
        Me.columnCompanyCompanyInactive.Width = 80
        Me.columnCompanyCompanyInactive.FalseValue = CType(False, Object)
        Me.columnCompanyCompanyInactive.TrueValue = CType(True, Object)
        '
        'columnCompanyCompanyTruckRunNo
        '
        Me.columnCompanyCompanyTruckRunNo.HeaderText = ""
        Me.columnCompanyCompanyTruckRunNo.MappingName = "CompanyTruckRunNo"
        Me.columnCompanyCompanyTruckRunNo.ReadOnly = False
        Me.columnCompanyCompanyTruckRunNo.Width = 0
        Me.columnCompanyCompanyTruckRunNo.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyCompanyDeliveryPriority
        '
        Me.columnCompanyCompanyDeliveryPriority.HeaderText = ""
        Me.columnCompanyCompanyDeliveryPriority.MappingName = "CompanyDeliveryPriority"
        Me.columnCompanyCompanyDeliveryPriority.ReadOnly = False
        Me.columnCompanyCompanyDeliveryPriority.Width = 0
        Me.columnCompanyCompanyDeliveryPriority.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyCompanyTerminalNo
        '
        Me.columnCompanyCompanyTerminalNo.HeaderText = ""
        Me.columnCompanyCompanyTerminalNo.MappingName = "CompanyTerminalNo"
        Me.columnCompanyCompanyTerminalNo.ReadOnly = False
        Me.columnCompanyCompanyTerminalNo.Width = 0
        Me.columnCompanyCompanyTerminalNo.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'styleCompany
        '
        Me.styleCompany.DataGrid = Me.CompanyDataGrid1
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
        Me.styleCompany.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnCompanyCompanyID, Me.columnCompanySuburbID, Me.columnCompanyCompanyName, Me.columnCompanyCompanyAddress, Me.columnCompanyStateID, Me.columnCompanySuburbPostcode, Me.columnCompanyCompanyWebsite, Me.columnCompanyCompanyTypeID, Me.columnCompanyCompanyTypeDesc, Me.columnCompanyCompanyPricingLevel, Me.columnCompanyCompanyInactive, Me.columnCompanyCompanyTruckRunNo, Me.columnCompanyCompanyDeliveryPriority, Me.columnCompanyCompanyTerminalNo})
        '
        'CompanyDataGrid1
        '
        Me.CompanyDataGrid1.Visible = True
        Me.CompanyDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.CompanyDataGrid1.Name = "CompanyDataGrid1"
        Me.CompanyDataGrid1.Tag = "Company"
        Me.CompanyDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.CompanyDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.CompanyDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CompanyDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.CompanyDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyDataGrid1.CreateTableStyles = False
        Me.CompanyDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CompanyDataGrid1.FillAtStartup = False
        Me.CompanyDataGrid1.FlatMode = True
        Me.CompanyDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.CompanyDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.CompanyDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.CompanyDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CompanyDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.CompanyDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.CompanyDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.CompanyDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleCompany})
        '
        'dgCompanyUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CompanyDataGrid1})
        Me.Name = "dgCompanyUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.dgCompanyUserDataGrid_Load
        CType(Me.CompanyDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
