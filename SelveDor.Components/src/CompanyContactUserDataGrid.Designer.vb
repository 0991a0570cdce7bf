Partial Class CompanyContactUserDataGrid
	Inherits System.Windows.Forms.UserControl
	Private components As System.ComponentModel.IContainer = Nothing
	Private CompanyContactDataGrid1 As CompanyContactDataGrid
	Private styleCompanyContact As System.Windows.Forms.DataGridTableStyle
	Private columnCompanyContactCompanyContactID As System.Windows.Forms.DataGridTextBoxColumn
	Private columnCompanyContactCompanyID As System.Windows.Forms.DataGridTextBoxColumn
	Private columnCompanyContactCompanyContactFirstName As System.Windows.Forms.DataGridTextBoxColumn
	Private columnCompanyContactCompanyContactLastName As System.Windows.Forms.DataGridTextBoxColumn
	Private columnCompanyContactCompanyContactNo As System.Windows.Forms.DataGridTextBoxColumn
	Private columnCompanyContactCompanyFaxNo As System.Windows.Forms.DataGridTextBoxColumn
	Private columnCompanyContactCompanyEmail As System.Windows.Forms.DataGridTextBoxColumn
	Private columnCompanyContactCompanyContactInactive As System.Windows.Forms.DataGridBoolColumn
	Private columnCompanyContactCompanyContactSunday As System.Windows.Forms.DataGridBoolColumn
	Private columnCompanyContactCompanyContactMonday As System.Windows.Forms.DataGridBoolColumn
	Private columnCompanyContactCompanyContactTuesday As System.Windows.Forms.DataGridBoolColumn
	Private columnCompanyContactCompanyContactWednesday As System.Windows.Forms.DataGridBoolColumn
	Private columnCompanyContactCompanyContactThursday As System.Windows.Forms.DataGridBoolColumn
	Private columnCompanyContactCompanyContactFriday As System.Windows.Forms.DataGridBoolColumn
	Private columnCompanyContactCompanyContactSaturday As System.Windows.Forms.DataGridBoolColumn
	Private columnCompanyContactCompanyContactCallTime As System.Windows.Forms.DataGridTextBoxColumn
	Private columnCompanyContactCompanyContactAnotherCallDateTime As Deklarit.WinHelper.DataGridDateTimePickerColumn
	Private columnCompanyContactCompanyContactCompleted As System.Windows.Forms.DataGridBoolColumn

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	Private Sub InitializeComponent()
		Me.CompanyContactDataGrid1 = New SelveDor.Components.CompanyContactDataGrid
		CType(Me.CompanyContactDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.styleCompanyContact = New System.Windows.Forms.DataGridTableStyle
		Me.columnCompanyContactCompanyContactID = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnCompanyContactCompanyID = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnCompanyContactCompanyContactFirstName = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnCompanyContactCompanyContactLastName = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnCompanyContactCompanyContactNo = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnCompanyContactCompanyFaxNo = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnCompanyContactCompanyEmail = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnCompanyContactCompanyContactInactive = New System.Windows.Forms.DataGridBoolColumn
		Me.columnCompanyContactCompanyContactSunday = New System.Windows.Forms.DataGridBoolColumn
		Me.columnCompanyContactCompanyContactMonday = New System.Windows.Forms.DataGridBoolColumn
		Me.columnCompanyContactCompanyContactTuesday = New System.Windows.Forms.DataGridBoolColumn
		Me.columnCompanyContactCompanyContactWednesday = New System.Windows.Forms.DataGridBoolColumn
		Me.columnCompanyContactCompanyContactThursday = New System.Windows.Forms.DataGridBoolColumn
		Me.columnCompanyContactCompanyContactFriday = New System.Windows.Forms.DataGridBoolColumn
		Me.columnCompanyContactCompanyContactSaturday = New System.Windows.Forms.DataGridBoolColumn
		Me.columnCompanyContactCompanyContactCallTime = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnCompanyContactCompanyContactAnotherCallDateTime = New Deklarit.WinHelper.DataGridDateTimePickerColumn
		Me.columnCompanyContactCompanyContactCompleted = New System.Windows.Forms.DataGridBoolColumn
		Me.SuspendLayout()
		'
		'columnCompanyContactCompanyContactID
		'
		Me.columnCompanyContactCompanyContactID.HeaderText = "Company Contact ID"
		Me.columnCompanyContactCompanyContactID.MappingName = "CompanyContactID"
		Me.columnCompanyContactCompanyContactID.ReadOnly = False
		Me.columnCompanyContactCompanyContactID.Width = 144
		Me.columnCompanyContactCompanyContactID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		'
		'columnCompanyContactCompanyID
		'
		Me.columnCompanyContactCompanyID.HeaderText = "Company ID"
		Me.columnCompanyContactCompanyID.MappingName = "CompanyID"
		Me.columnCompanyContactCompanyID.ReadOnly = False
		Me.columnCompanyContactCompanyID.Width = 80
		Me.columnCompanyContactCompanyID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		'
		'columnCompanyContactCompanyContactFirstName
		'
		Me.columnCompanyContactCompanyContactFirstName.HeaderText = "Company Contact First Name"
		Me.columnCompanyContactCompanyContactFirstName.MappingName = "CompanyContactFirstName"
		Me.columnCompanyContactCompanyContactFirstName.ReadOnly = False
		Me.columnCompanyContactCompanyContactFirstName.Width = 400
		Me.columnCompanyContactCompanyContactFirstName.Format = " "
		Me.columnCompanyContactCompanyContactFirstName.FormatInfo = Nothing
		'
		'columnCompanyContactCompanyContactLastName
		'
		Me.columnCompanyContactCompanyContactLastName.HeaderText = "Company Contact Last Name"
		Me.columnCompanyContactCompanyContactLastName.MappingName = "CompanyContactLastName"
		Me.columnCompanyContactCompanyContactLastName.ReadOnly = False
		Me.columnCompanyContactCompanyContactLastName.Width = 400
		Me.columnCompanyContactCompanyContactLastName.Format = " "
		Me.columnCompanyContactCompanyContactLastName.FormatInfo = Nothing
		'
		'columnCompanyContactCompanyContactNo
		'
		Me.columnCompanyContactCompanyContactNo.HeaderText = "Company Contact No"
		Me.columnCompanyContactCompanyContactNo.MappingName = "CompanyContactNo"
		Me.columnCompanyContactCompanyContactNo.ReadOnly = False
		Me.columnCompanyContactCompanyContactNo.Width = 144
		Me.columnCompanyContactCompanyContactNo.Format = " "
		Me.columnCompanyContactCompanyContactNo.FormatInfo = Nothing
		'
		'columnCompanyContactCompanyFaxNo
		'
		Me.columnCompanyContactCompanyFaxNo.HeaderText = "Company Fax No"
		Me.columnCompanyContactCompanyFaxNo.MappingName = "CompanyFaxNo"
		Me.columnCompanyContactCompanyFaxNo.ReadOnly = False
		Me.columnCompanyContactCompanyFaxNo.Width = 120
		Me.columnCompanyContactCompanyFaxNo.Format = " "
		Me.columnCompanyContactCompanyFaxNo.FormatInfo = Nothing
		'
		'columnCompanyContactCompanyEmail
		'
		Me.columnCompanyContactCompanyEmail.HeaderText = "Company Email"
		Me.columnCompanyContactCompanyEmail.MappingName = "CompanyEmail"
		Me.columnCompanyContactCompanyEmail.ReadOnly = False
		Me.columnCompanyContactCompanyEmail.Width = 400
		Me.columnCompanyContactCompanyEmail.Format = " "
		Me.columnCompanyContactCompanyEmail.FormatInfo = Nothing
		'
		'columnCompanyContactCompanyContactInactive
		'
		Me.columnCompanyContactCompanyContactInactive.HeaderText = "Company Contact Inactive"
		Me.columnCompanyContactCompanyContactInactive.MappingName = "CompanyContactInactive"
		Me.columnCompanyContactCompanyContactInactive.ReadOnly = False
		Me.columnCompanyContactCompanyContactInactive.Width = 192
		Me.columnCompanyContactCompanyContactInactive.FalseValue = False
		Me.columnCompanyContactCompanyContactInactive.TrueValue = True
		'
		'columnCompanyContactCompanyContactSunday
		'
		Me.columnCompanyContactCompanyContactSunday.HeaderText = "Company Contact Sunday"
		Me.columnCompanyContactCompanyContactSunday.MappingName = "CompanyContactSunday"
		Me.columnCompanyContactCompanyContactSunday.ReadOnly = False
		Me.columnCompanyContactCompanyContactSunday.Width = 176
		Me.columnCompanyContactCompanyContactSunday.FalseValue = False
		Me.columnCompanyContactCompanyContactSunday.TrueValue = True
		'
		'columnCompanyContactCompanyContactMonday
		'
		Me.columnCompanyContactCompanyContactMonday.HeaderText = "Company Contact Monday"
		Me.columnCompanyContactCompanyContactMonday.MappingName = "CompanyContactMonday"
		Me.columnCompanyContactCompanyContactMonday.ReadOnly = False
		Me.columnCompanyContactCompanyContactMonday.Width = 176
		Me.columnCompanyContactCompanyContactMonday.FalseValue = False
		Me.columnCompanyContactCompanyContactMonday.TrueValue = True
		'
		'columnCompanyContactCompanyContactTuesday
		'
		Me.columnCompanyContactCompanyContactTuesday.HeaderText = "Company Contact Tuesday"
		Me.columnCompanyContactCompanyContactTuesday.MappingName = "CompanyContactTuesday"
		Me.columnCompanyContactCompanyContactTuesday.ReadOnly = False
		Me.columnCompanyContactCompanyContactTuesday.Width = 184
		Me.columnCompanyContactCompanyContactTuesday.FalseValue = False
		Me.columnCompanyContactCompanyContactTuesday.TrueValue = True
		'
		'columnCompanyContactCompanyContactWednesday
		'
		Me.columnCompanyContactCompanyContactWednesday.HeaderText = "Company Contact Wednesday"
		Me.columnCompanyContactCompanyContactWednesday.MappingName = "CompanyContactWednesday"
		Me.columnCompanyContactCompanyContactWednesday.ReadOnly = False
		Me.columnCompanyContactCompanyContactWednesday.Width = 200
		Me.columnCompanyContactCompanyContactWednesday.FalseValue = False
		Me.columnCompanyContactCompanyContactWednesday.TrueValue = True
		'
		'columnCompanyContactCompanyContactThursday
		'
		Me.columnCompanyContactCompanyContactThursday.HeaderText = "Company Contact Thursday"
		Me.columnCompanyContactCompanyContactThursday.MappingName = "CompanyContactThursday"
		Me.columnCompanyContactCompanyContactThursday.ReadOnly = False
		Me.columnCompanyContactCompanyContactThursday.Width = 192
		Me.columnCompanyContactCompanyContactThursday.FalseValue = False
		Me.columnCompanyContactCompanyContactThursday.TrueValue = True
		'
		'columnCompanyContactCompanyContactFriday
		'
		Me.columnCompanyContactCompanyContactFriday.HeaderText = "Company Contact Friday"
		Me.columnCompanyContactCompanyContactFriday.MappingName = "CompanyContactFriday"
		Me.columnCompanyContactCompanyContactFriday.ReadOnly = False
		Me.columnCompanyContactCompanyContactFriday.Width = 176
		Me.columnCompanyContactCompanyContactFriday.FalseValue = False
		Me.columnCompanyContactCompanyContactFriday.TrueValue = True
		'
		'columnCompanyContactCompanyContactSaturday
		'
		Me.columnCompanyContactCompanyContactSaturday.HeaderText = "Company Contact Saturday"
		Me.columnCompanyContactCompanyContactSaturday.MappingName = "CompanyContactSaturday"
		Me.columnCompanyContactCompanyContactSaturday.ReadOnly = False
		Me.columnCompanyContactCompanyContactSaturday.Width = 192
		Me.columnCompanyContactCompanyContactSaturday.FalseValue = False
		Me.columnCompanyContactCompanyContactSaturday.TrueValue = True
		'
		'columnCompanyContactCompanyContactCallTime
		'
		Me.columnCompanyContactCompanyContactCallTime.HeaderText = "Company Contact Call Time"
		Me.columnCompanyContactCompanyContactCallTime.MappingName = "CompanyContactCallTime"
		Me.columnCompanyContactCompanyContactCallTime.ReadOnly = False
		Me.columnCompanyContactCompanyContactCallTime.Width = 200
		Me.columnCompanyContactCompanyContactCallTime.Format = " "
		Me.columnCompanyContactCompanyContactCallTime.FormatInfo = Nothing
		'
		'columnCompanyContactCompanyContactAnotherCallDateTime
		'
		Me.columnCompanyContactCompanyContactAnotherCallDateTime.HeaderText = "Company Contact Another Call Date"
		Me.columnCompanyContactCompanyContactAnotherCallDateTime.MappingName = "CompanyContactAnotherCallDateTime"
		Me.columnCompanyContactCompanyContactAnotherCallDateTime.ReadOnly = False
		Me.columnCompanyContactCompanyContactAnotherCallDateTime.Width = 264
		'
		'columnCompanyContactCompanyContactCompleted
		'
		Me.columnCompanyContactCompanyContactCompleted.HeaderText = "Company Contact Completed"
		Me.columnCompanyContactCompanyContactCompleted.MappingName = "CompanyContactCompleted"
		Me.columnCompanyContactCompanyContactCompleted.ReadOnly = False
		Me.columnCompanyContactCompanyContactCompleted.Width = 200
		Me.columnCompanyContactCompanyContactCompleted.FalseValue = False
		Me.columnCompanyContactCompanyContactCompleted.TrueValue = True
		'
		'styleCompanyContact
		'
		Me.styleCompanyContact.DataGrid = Me.CompanyContactDataGrid1
		Me.styleCompanyContact.MappingName = "CompanyContact"
		Me.styleCompanyContact.AlternatingBackColor = System.Drawing.Color.Lavender
		Me.styleCompanyContact.BackColor = System.Drawing.Color.WhiteSmoke
		Me.styleCompanyContact.ForeColor = System.Drawing.Color.MidnightBlue
		Me.styleCompanyContact.GridLineColor = System.Drawing.Color.DarkGray
		Me.styleCompanyContact.HeaderBackColor = System.Drawing.Color.MidnightBlue
		Me.styleCompanyContact.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
		Me.styleCompanyContact.HeaderForeColor = System.Drawing.Color.WhiteSmoke
		Me.styleCompanyContact.LinkColor = System.Drawing.Color.Teal
		Me.styleCompanyContact.SelectionBackColor = System.Drawing.Color.CadetBlue
		Me.styleCompanyContact.SelectionForeColor = System.Drawing.Color.WhiteSmoke
		Me.styleCompanyContact.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnCompanyContactCompanyContactID, Me.columnCompanyContactCompanyID, Me.columnCompanyContactCompanyContactFirstName, Me.columnCompanyContactCompanyContactLastName, Me.columnCompanyContactCompanyContactNo, Me.columnCompanyContactCompanyFaxNo, Me.columnCompanyContactCompanyEmail, Me.columnCompanyContactCompanyContactInactive, Me.columnCompanyContactCompanyContactSunday, Me.columnCompanyContactCompanyContactMonday, Me.columnCompanyContactCompanyContactTuesday, Me.columnCompanyContactCompanyContactWednesday, Me.columnCompanyContactCompanyContactThursday, Me.columnCompanyContactCompanyContactFriday, Me.columnCompanyContactCompanyContactSaturday, Me.columnCompanyContactCompanyContactCallTime, Me.columnCompanyContactCompanyContactAnotherCallDateTime, Me.columnCompanyContactCompanyContactCompleted})
		'
		'CompanyContactDataGrid1
		'
		Me.CompanyContactDataGrid1.Visible = True
		Me.CompanyContactDataGrid1.Location = New System.Drawing.Point(0, 0)
		Me.CompanyContactDataGrid1.Name = "CompanyContactDataGrid1"
		Me.CompanyContactDataGrid1.Tag = "CompanyContact"
		Me.CompanyContactDataGrid1.Size = New System.Drawing.Size(512, 324)
		Me.CompanyContactDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
		Me.CompanyContactDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
		Me.CompanyContactDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
		Me.CompanyContactDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.CompanyContactDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
		Me.CompanyContactDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
		Me.CompanyContactDataGrid1.CreateTableStyles = False
		Me.CompanyContactDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.CompanyContactDataGrid1.FillAtStartup = False
		Me.CompanyContactDataGrid1.FlatMode = True
		Me.CompanyContactDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
		Me.CompanyContactDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
		Me.CompanyContactDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
		Me.CompanyContactDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
		Me.CompanyContactDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
		Me.CompanyContactDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
		Me.CompanyContactDataGrid1.LinkColor = System.Drawing.Color.Teal
		Me.CompanyContactDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
		Me.CompanyContactDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
		Me.CompanyContactDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
		Me.CompanyContactDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
		Me.CompanyContactDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleCompanyContact})
		'
		'CompanyContactUserDataGrid
		'
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CompanyContactDataGrid1})
		Me.Name = "CompanyContactUserDataGrid"
		Me.Size = New System.Drawing.Size(512, 324)
		AddHandler Me.Load, New System.EventHandler(AddressOf Me.CompanyContactUserDataGrid_Load)
		CType(Me.CompanyContactDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
End Class
