Partial Class CompanyUserDataGrid
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.CompanyDataGrid1 = New SelveDor.Components.CompanyDataGrid()
        CType(Me.CompanyDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleCompany = New System.Windows.Forms.DataGridTableStyle()
        Me.columnCompanyCompanyID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyAddress = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanySuburbID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanySuburbName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanySuburbPostcode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyStateID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyStateName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyPostalAddress = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyWebsite = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyTel = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyFax = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyEmailAddress = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyTypeID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyTypeDesc = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyGroupID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyGroupName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyPricingLevel = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyInactive = New System.Windows.Forms.DataGridBoolColumn()
        Me.columnCompanyCompanyTruckRunNo = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyDeliveryPriority = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyTerminalNo = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyRebate = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyEditDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn()
        Me.columnCompanyCompanyStatus = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyCreditDays = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyNote = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyRequiresOrderNo = New System.Windows.Forms.DataGridBoolColumn()
        Me.columnCompanyCompanyStandingOrderNo = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyStandingOrderNoDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn()
        Me.columnCompanyCompanyCustomText1 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyCustomText2 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyCustomText3 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyCustomText4 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyCompanyCustomText5 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.SuspendLayout()
        '
        'columnCompanyCompanyID
        '
        Me.columnCompanyCompanyID.HeaderText = "Company ID"
        Me.columnCompanyCompanyID.MappingName = "CompanyID"
        Me.columnCompanyCompanyID.ReadOnly = False
        Me.columnCompanyCompanyID.Width = 80
        Me.columnCompanyCompanyID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyCompanyName
        '
        Me.columnCompanyCompanyName.HeaderText = "Company Name"
        Me.columnCompanyCompanyName.MappingName = "CompanyName"
        Me.columnCompanyCompanyName.ReadOnly = False
        Me.columnCompanyCompanyName.Width = 400
        Me.columnCompanyCompanyName.Format = " "
        Me.columnCompanyCompanyName.FormatInfo = Nothing
        '
        'columnCompanyCompanyAddress
        '
        Me.columnCompanyCompanyAddress.HeaderText = "Company Address"
        Me.columnCompanyCompanyAddress.MappingName = "CompanyAddress"
        Me.columnCompanyCompanyAddress.ReadOnly = False
        Me.columnCompanyCompanyAddress.Width = 600
        Me.columnCompanyCompanyAddress.Format = " "
        Me.columnCompanyCompanyAddress.FormatInfo = Nothing
        '
        'columnCompanySuburbID
        '
        Me.columnCompanySuburbID.HeaderText = "Suburb ID"
        Me.columnCompanySuburbID.MappingName = "SuburbID"
        Me.columnCompanySuburbID.ReadOnly = False
        Me.columnCompanySuburbID.Width = 72
        Me.columnCompanySuburbID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanySuburbName
        '
        Me.columnCompanySuburbName.HeaderText = "Suburb Name"
        Me.columnCompanySuburbName.MappingName = "SuburbName"
        Me.columnCompanySuburbName.ReadOnly = True
        Me.columnCompanySuburbName.Width = 400
        Me.columnCompanySuburbName.Format = " "
        Me.columnCompanySuburbName.FormatInfo = Nothing
        '
        'columnCompanySuburbPostcode
        '
        Me.columnCompanySuburbPostcode.HeaderText = "Suburb Postcode"
        Me.columnCompanySuburbPostcode.MappingName = "SuburbPostcode"
        Me.columnCompanySuburbPostcode.ReadOnly = True
        Me.columnCompanySuburbPostcode.Width = 120
        Me.columnCompanySuburbPostcode.Format = " "
        Me.columnCompanySuburbPostcode.FormatInfo = Nothing
        '
        'columnCompanyStateID
        '
        Me.columnCompanyStateID.HeaderText = "State ID"
        Me.columnCompanyStateID.MappingName = "StateID"
        Me.columnCompanyStateID.ReadOnly = False
        Me.columnCompanyStateID.Width = 64
        Me.columnCompanyStateID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyStateName
        '
        Me.columnCompanyStateName.HeaderText = "State Name"
        Me.columnCompanyStateName.MappingName = "StateName"
        Me.columnCompanyStateName.ReadOnly = True
        Me.columnCompanyStateName.Width = 400
        Me.columnCompanyStateName.Format = " "
        Me.columnCompanyStateName.FormatInfo = Nothing
        '
        'columnCompanyCompanyPostalAddress
        '
        Me.columnCompanyCompanyPostalAddress.HeaderText = "Company Postal Address"
        Me.columnCompanyCompanyPostalAddress.MappingName = "CompanyPostalAddress"
        Me.columnCompanyCompanyPostalAddress.ReadOnly = False
        Me.columnCompanyCompanyPostalAddress.Width = 600
        Me.columnCompanyCompanyPostalAddress.Format = " "
        Me.columnCompanyCompanyPostalAddress.FormatInfo = Nothing
        '
        'columnCompanyCompanyWebsite
        '
        Me.columnCompanyCompanyWebsite.HeaderText = "Company Website"
        Me.columnCompanyCompanyWebsite.MappingName = "CompanyWebsite"
        Me.columnCompanyCompanyWebsite.ReadOnly = False
        Me.columnCompanyCompanyWebsite.Width = 600
        Me.columnCompanyCompanyWebsite.Format = " "
        Me.columnCompanyCompanyWebsite.FormatInfo = Nothing
        '
        'columnCompanyCompanyTel
        '
        Me.columnCompanyCompanyTel.HeaderText = "Company Phone"
        Me.columnCompanyCompanyTel.MappingName = "CompanyTel"
        Me.columnCompanyCompanyTel.ReadOnly = False
        Me.columnCompanyCompanyTel.Width = 400
        Me.columnCompanyCompanyTel.Format = " "
        Me.columnCompanyCompanyTel.FormatInfo = Nothing
        '
        'columnCompanyCompanyFax
        '
        Me.columnCompanyCompanyFax.HeaderText = "Company Fax"
        Me.columnCompanyCompanyFax.MappingName = "CompanyFax"
        Me.columnCompanyCompanyFax.ReadOnly = False
        Me.columnCompanyCompanyFax.Width = 400
        Me.columnCompanyCompanyFax.Format = " "
        Me.columnCompanyCompanyFax.FormatInfo = Nothing
        '
        'columnCompanyCompanyEmailAddress
        '
        Me.columnCompanyCompanyEmailAddress.HeaderText = "Company Email Address"
        Me.columnCompanyCompanyEmailAddress.MappingName = "CompanyEmailAddress"
        Me.columnCompanyCompanyEmailAddress.ReadOnly = False
        Me.columnCompanyCompanyEmailAddress.Width = 600
        Me.columnCompanyCompanyEmailAddress.Format = " "
        Me.columnCompanyCompanyEmailAddress.FormatInfo = Nothing
        '
        'columnCompanyCompanyTypeID
        '
        Me.columnCompanyCompanyTypeID.HeaderText = "Company Type ID"
        Me.columnCompanyCompanyTypeID.MappingName = "CompanyTypeID"
        Me.columnCompanyCompanyTypeID.ReadOnly = False
        Me.columnCompanyCompanyTypeID.Width = 120
        Me.columnCompanyCompanyTypeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyCompanyTypeDesc
        '
        Me.columnCompanyCompanyTypeDesc.HeaderText = "Company Type"
        Me.columnCompanyCompanyTypeDesc.MappingName = "CompanyTypeDesc"
        Me.columnCompanyCompanyTypeDesc.ReadOnly = True
        Me.columnCompanyCompanyTypeDesc.Width = 400
        Me.columnCompanyCompanyTypeDesc.Format = " "
        Me.columnCompanyCompanyTypeDesc.FormatInfo = Nothing
        '
        'columnCompanyGroupID
        '
        Me.columnCompanyGroupID.HeaderText = "Group ID"
        Me.columnCompanyGroupID.MappingName = "GroupID"
        Me.columnCompanyGroupID.ReadOnly = False
        Me.columnCompanyGroupID.Width = 64
        Me.columnCompanyGroupID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyGroupName
        '
        Me.columnCompanyGroupName.HeaderText = "Group Name"
        Me.columnCompanyGroupName.MappingName = "GroupName"
        Me.columnCompanyGroupName.ReadOnly = True
        Me.columnCompanyGroupName.Width = 600
        Me.columnCompanyGroupName.Format = " "
        Me.columnCompanyGroupName.FormatInfo = Nothing
        '
        'columnCompanyCompanyPricingLevel
        '
        Me.columnCompanyCompanyPricingLevel.HeaderText = "Company Pricing Level"
        Me.columnCompanyCompanyPricingLevel.MappingName = "CompanyPricingLevel"
        Me.columnCompanyCompanyPricingLevel.ReadOnly = False
        Me.columnCompanyCompanyPricingLevel.Width = 168
        Me.columnCompanyCompanyPricingLevel.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyCompanyInactive
        '
        Me.columnCompanyCompanyInactive.HeaderText = "Company Inactive"
        Me.columnCompanyCompanyInactive.MappingName = "CompanyInactive"
        Me.columnCompanyCompanyInactive.ReadOnly = False
        Me.columnCompanyCompanyInactive.Width = 128
        Me.columnCompanyCompanyInactive.FalseValue = False
        Me.columnCompanyCompanyInactive.TrueValue = True
        '
        'columnCompanyCompanyTruckRunNo
        '
        Me.columnCompanyCompanyTruckRunNo.HeaderText = "Company Truck Run No"
        Me.columnCompanyCompanyTruckRunNo.MappingName = "CompanyTruckRunNo"
        Me.columnCompanyCompanyTruckRunNo.ReadOnly = False
        Me.columnCompanyCompanyTruckRunNo.Width = 160
        Me.columnCompanyCompanyTruckRunNo.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyCompanyDeliveryPriority
        '
        Me.columnCompanyCompanyDeliveryPriority.HeaderText = "Company Delivery Priority"
        Me.columnCompanyCompanyDeliveryPriority.MappingName = "CompanyDeliveryPriority"
        Me.columnCompanyCompanyDeliveryPriority.ReadOnly = False
        Me.columnCompanyCompanyDeliveryPriority.Width = 200
        Me.columnCompanyCompanyDeliveryPriority.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyCompanyTerminalNo
        '
        Me.columnCompanyCompanyTerminalNo.HeaderText = "Company Terminal No"
        Me.columnCompanyCompanyTerminalNo.MappingName = "CompanyTerminalNo"
        Me.columnCompanyCompanyTerminalNo.ReadOnly = False
        Me.columnCompanyCompanyTerminalNo.Width = 152
        Me.columnCompanyCompanyTerminalNo.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyCompanyRebate
        '
        Me.columnCompanyCompanyRebate.HeaderText = "Company Rebate"
        Me.columnCompanyCompanyRebate.MappingName = "CompanyRebate"
        Me.columnCompanyCompanyRebate.ReadOnly = False
        Me.columnCompanyCompanyRebate.Width = 112
        Me.columnCompanyCompanyRebate.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnCompanyCompanyRebate.Format = "F2"
        '
        'columnCompanyCompanyCode
        '
        Me.columnCompanyCompanyCode.HeaderText = "Company Code"
        Me.columnCompanyCompanyCode.MappingName = "CompanyCode"
        Me.columnCompanyCompanyCode.ReadOnly = False
        Me.columnCompanyCompanyCode.Width = 160
        Me.columnCompanyCompanyCode.Format = " "
        Me.columnCompanyCompanyCode.FormatInfo = Nothing
        '
        'columnCompanyCompanyEditDate
        '
        CType(Me.columnCompanyCompanyEditDate, System.Windows.Forms.DataGridColumnStyle).HeaderText = "Company Edit Date"
        CType(Me.columnCompanyCompanyEditDate, System.Windows.Forms.DataGridColumnStyle).MappingName = "CompanyEditDate"
        CType(Me.columnCompanyCompanyEditDate, System.Windows.Forms.DataGridColumnStyle).ReadOnly = False
        CType(Me.columnCompanyCompanyEditDate, System.Windows.Forms.DataGridColumnStyle).Width = 136
        '
        'columnCompanyCompanyStatus
        '
        Me.columnCompanyCompanyStatus.HeaderText = "Company CR Hold"
        Me.columnCompanyCompanyStatus.MappingName = "CompanyStatus"
        Me.columnCompanyCompanyStatus.ReadOnly = False
        Me.columnCompanyCompanyStatus.Width = 120
        Me.columnCompanyCompanyStatus.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyCompanyCreditDays
        '
        Me.columnCompanyCompanyCreditDays.HeaderText = "Company Credit Days"
        Me.columnCompanyCompanyCreditDays.MappingName = "CompanyCreditDays"
        Me.columnCompanyCompanyCreditDays.ReadOnly = False
        Me.columnCompanyCompanyCreditDays.Width = 400
        Me.columnCompanyCompanyCreditDays.Format = " "
        Me.columnCompanyCompanyCreditDays.FormatInfo = Nothing
        '
        'columnCompanyCompanyNote
        '
        Me.columnCompanyCompanyNote.HeaderText = "Company Note"
        Me.columnCompanyCompanyNote.MappingName = "CompanyNote"
        Me.columnCompanyCompanyNote.ReadOnly = False
        Me.columnCompanyCompanyNote.Width = 600
        Me.columnCompanyCompanyNote.Format = " "
        Me.columnCompanyCompanyNote.FormatInfo = Nothing
        '
        'columnCompanyCompanyRequiresOrderNo
        '
        Me.columnCompanyCompanyRequiresOrderNo.HeaderText = "Company Requires Order No"
        Me.columnCompanyCompanyRequiresOrderNo.MappingName = "CompanyRequiresOrderNo"
        Me.columnCompanyCompanyRequiresOrderNo.ReadOnly = False
        Me.columnCompanyCompanyRequiresOrderNo.Width = 200
        Me.columnCompanyCompanyRequiresOrderNo.FalseValue = False
        Me.columnCompanyCompanyRequiresOrderNo.TrueValue = True
        '
        'columnCompanyCompanyStandingOrderNo
        '
        Me.columnCompanyCompanyStandingOrderNo.HeaderText = "Company Standing Order No"
        Me.columnCompanyCompanyStandingOrderNo.MappingName = "CompanyStandingOrderNo"
        Me.columnCompanyCompanyStandingOrderNo.ReadOnly = False
        Me.columnCompanyCompanyStandingOrderNo.Width = 200
        Me.columnCompanyCompanyStandingOrderNo.Format = " "
        Me.columnCompanyCompanyStandingOrderNo.FormatInfo = Nothing
        '
        'columnCompanyCompanyStandingOrderNoDate
        '
        CType(Me.columnCompanyCompanyStandingOrderNoDate, System.Windows.Forms.DataGridColumnStyle).HeaderText = "Company Standing Order No Date"
        CType(Me.columnCompanyCompanyStandingOrderNoDate, System.Windows.Forms.DataGridColumnStyle).MappingName = "CompanyStandingOrderNoDate"
        CType(Me.columnCompanyCompanyStandingOrderNoDate, System.Windows.Forms.DataGridColumnStyle).ReadOnly = False
        CType(Me.columnCompanyCompanyStandingOrderNoDate, System.Windows.Forms.DataGridColumnStyle).Width = 240
        '
        'columnCompanyCompanyCustomText1
        '
        Me.columnCompanyCompanyCustomText1.HeaderText = "Company Custom Text1"
        Me.columnCompanyCompanyCustomText1.MappingName = "CompanyCustomText1"
        Me.columnCompanyCompanyCustomText1.ReadOnly = False
        Me.columnCompanyCompanyCustomText1.Width = 600
        Me.columnCompanyCompanyCustomText1.Format = " "
        Me.columnCompanyCompanyCustomText1.FormatInfo = Nothing
        '
        'columnCompanyCompanyCustomText2
        '
        Me.columnCompanyCompanyCustomText2.HeaderText = "Company Custom Text2"
        Me.columnCompanyCompanyCustomText2.MappingName = "CompanyCustomText2"
        Me.columnCompanyCompanyCustomText2.ReadOnly = False
        Me.columnCompanyCompanyCustomText2.Width = 600
        Me.columnCompanyCompanyCustomText2.Format = " "
        Me.columnCompanyCompanyCustomText2.FormatInfo = Nothing
        '
        'columnCompanyCompanyCustomText3
        '
        Me.columnCompanyCompanyCustomText3.HeaderText = "Company Custom Text3"
        Me.columnCompanyCompanyCustomText3.MappingName = "CompanyCustomText3"
        Me.columnCompanyCompanyCustomText3.ReadOnly = False
        Me.columnCompanyCompanyCustomText3.Width = 600
        Me.columnCompanyCompanyCustomText3.Format = " "
        Me.columnCompanyCompanyCustomText3.FormatInfo = Nothing
        '
        'columnCompanyCompanyCustomText4
        '
        Me.columnCompanyCompanyCustomText4.HeaderText = "Company Custom Text4"
        Me.columnCompanyCompanyCustomText4.MappingName = "CompanyCustomText4"
        Me.columnCompanyCompanyCustomText4.ReadOnly = False
        Me.columnCompanyCompanyCustomText4.Width = 600
        Me.columnCompanyCompanyCustomText4.Format = " "
        Me.columnCompanyCompanyCustomText4.FormatInfo = Nothing
        '
        'columnCompanyCompanyCustomText5
        '
        Me.columnCompanyCompanyCustomText5.HeaderText = "Company Custom Text5"
        Me.columnCompanyCompanyCustomText5.MappingName = "CompanyCustomText5"
        Me.columnCompanyCompanyCustomText5.ReadOnly = False
        Me.columnCompanyCompanyCustomText5.Width = 600
        Me.columnCompanyCompanyCustomText5.Format = " "
        Me.columnCompanyCompanyCustomText5.FormatInfo = Nothing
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
        Me.styleCompany.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnCompanyCompanyID, Me.columnCompanyCompanyName, Me.columnCompanyCompanyAddress, Me.columnCompanySuburbID, Me.columnCompanySuburbName, Me.columnCompanySuburbPostcode, Me.columnCompanyStateID, Me.columnCompanyStateName, Me.columnCompanyCompanyPostalAddress, Me.columnCompanyCompanyWebsite, Me.columnCompanyCompanyTel, Me.columnCompanyCompanyFax, Me.columnCompanyCompanyEmailAddress, Me.columnCompanyCompanyTypeID, Me.columnCompanyCompanyTypeDesc, Me.columnCompanyGroupID, Me.columnCompanyGroupName, Me.columnCompanyCompanyPricingLevel, Me.columnCompanyCompanyInactive, Me.columnCompanyCompanyTruckRunNo, Me.columnCompanyCompanyDeliveryPriority, Me.columnCompanyCompanyTerminalNo, Me.columnCompanyCompanyRebate, Me.columnCompanyCompanyCode, Me.columnCompanyCompanyEditDate, Me.columnCompanyCompanyStatus, Me.columnCompanyCompanyCreditDays, Me.columnCompanyCompanyNote, Me.columnCompanyCompanyRequiresOrderNo, Me.columnCompanyCompanyStandingOrderNo, Me.columnCompanyCompanyStandingOrderNoDate, Me.columnCompanyCompanyCustomText1, Me.columnCompanyCompanyCustomText2, Me.columnCompanyCompanyCustomText3, Me.columnCompanyCompanyCustomText4, Me.columnCompanyCompanyCustomText5})
        '
        'CompanyDataGrid1
        '
        Me.CompanyDataGrid1.Visible = True
        Me.CompanyDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.CompanyDataGrid1.Name = "CompanyDataGrid1"
        Me.CompanyDataGrid1.Tag = "Company"
        Me.CompanyDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.CompanyDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        CType(Me.CompanyDataGrid1, System.Windows.Forms.DataGrid).BackColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CompanyDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.CompanyDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyDataGrid1.CreateTableStyles = False
        Me.CompanyDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CompanyDataGrid1.FillAtStartup = False
        Me.CompanyDataGrid1.FlatMode = True
        Me.CompanyDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        CType(Me.CompanyDataGrid1, System.Windows.Forms.DataGrid).ForeColor = System.Drawing.Color.MidnightBlue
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
        'CompanyUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CompanyDataGrid1})
        Me.Name = "CompanyUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.CompanyUserDataGrid_Load
        CType(Me.CompanyDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Private CompanyDataGrid1 As SelveDor.Components.CompanyDataGrid
    Private styleCompany As System.Windows.Forms.DataGridTableStyle
    Private columnCompanyCompanyID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyAddress As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanySuburbID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanySuburbName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanySuburbPostcode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyStateID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyStateName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyPostalAddress As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyWebsite As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyTel As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyFax As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyEmailAddress As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyTypeID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyTypeDesc As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyGroupID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyGroupName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyPricingLevel As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyInactive As System.Windows.Forms.DataGridBoolColumn
    Private columnCompanyCompanyTruckRunNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyDeliveryPriority As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyTerminalNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyRebate As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyEditDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnCompanyCompanyStatus As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyCreditDays As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyNote As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyRequiresOrderNo As System.Windows.Forms.DataGridBoolColumn
    Private columnCompanyCompanyStandingOrderNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyStandingOrderNoDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnCompanyCompanyCustomText1 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyCustomText2 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyCustomText3 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyCustomText4 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyCompanyCustomText5 As System.Windows.Forms.DataGridTextBoxColumn
End Class
