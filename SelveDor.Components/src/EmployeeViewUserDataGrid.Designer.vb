Option Strict Off
Option Explicit On

Partial Public Class EmployeeViewUserDataGrid
	Inherits System.Windows.Forms.UserControl

	'UserControl1 overrides dispose to clean up the component list.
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
	Private EmployeeViewDataGrid1 As EmployeeViewDataGrid
	Private styleEmployee As System.Windows.Forms.DataGridTableStyle
	Private columnEmployeeEmployeeID As System.Windows.Forms.DataGridTextBoxColumn
	Private columnEmployeeEmployeeFirstName As System.Windows.Forms.DataGridTextBoxColumn
	Private columnEmployeeEmployeeLastName As System.Windows.Forms.DataGridTextBoxColumn
	Private columnEmployeeEmployeePhone As System.Windows.Forms.DataGridTextBoxColumn
	Private columnEmployeeEmployeePositionID As System.Windows.Forms.DataGridTextBoxColumn
	Private columnEmployeeEmployeePosition As System.Windows.Forms.DataGridTextBoxColumn
	Private columnEmployeeEmployeeNote As System.Windows.Forms.DataGridTextBoxColumn
	Private columnEmployeeEmployeeInactive As System.Windows.Forms.DataGridBoolColumn
	Private columnEmployeeEmployeeDomainUser As System.Windows.Forms.DataGridTextBoxColumn
	Private columnEmployeeEmployeeMaster As System.Windows.Forms.DataGridBoolColumn

	Private Sub InitializeComponent()
		Me.EmployeeViewDataGrid1 = New EmployeeViewDataGrid
		CType(Me.EmployeeViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.styleEmployee = New System.Windows.Forms.DataGridTableStyle
		Me.columnEmployeeEmployeeID = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnEmployeeEmployeeFirstName = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnEmployeeEmployeeLastName = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnEmployeeEmployeePhone = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnEmployeeEmployeePositionID = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnEmployeeEmployeePosition = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnEmployeeEmployeeNote = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnEmployeeEmployeeInactive = New System.Windows.Forms.DataGridBoolColumn
		Me.columnEmployeeEmployeeDomainUser = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnEmployeeEmployeeMaster = New System.Windows.Forms.DataGridBoolColumn
		Me.SuspendLayout()
		'
		'columnEmployeeEmployeeID
		'
		Me.columnEmployeeEmployeeID.HeaderText = "Employee ID"
		Me.columnEmployeeEmployeeID.MappingName = "EmployeeID"
		Me.columnEmployeeEmployeeID.ReadOnly = True
		Me.columnEmployeeEmployeeID.Width = 88
		Me.columnEmployeeEmployeeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		'
		'columnEmployeeEmployeeFirstName
		'
		Me.columnEmployeeEmployeeFirstName.HeaderText = "Employee First Name"
		Me.columnEmployeeEmployeeFirstName.MappingName = "EmployeeFirstName"
		Me.columnEmployeeEmployeeFirstName.ReadOnly = True
		Me.columnEmployeeEmployeeFirstName.Width = 400
		Me.columnEmployeeEmployeeFirstName.Format = " "
		Me.columnEmployeeEmployeeFirstName.FormatInfo = Nothing
		'
		'columnEmployeeEmployeeLastName
		'
		Me.columnEmployeeEmployeeLastName.HeaderText = "Employee Last Name"
		Me.columnEmployeeEmployeeLastName.MappingName = "EmployeeLastName"
		Me.columnEmployeeEmployeeLastName.ReadOnly = True
		Me.columnEmployeeEmployeeLastName.Width = 400
		Me.columnEmployeeEmployeeLastName.Format = " "
		Me.columnEmployeeEmployeeLastName.FormatInfo = Nothing
		'
		'columnEmployeeEmployeePhone
		'
		Me.columnEmployeeEmployeePhone.HeaderText = "Employee Phone"
		Me.columnEmployeeEmployeePhone.MappingName = "EmployeePhone"
		Me.columnEmployeeEmployeePhone.ReadOnly = True
		Me.columnEmployeeEmployeePhone.Width = 120
		Me.columnEmployeeEmployeePhone.Format = " "
		Me.columnEmployeeEmployeePhone.FormatInfo = Nothing
		'
		'columnEmployeeEmployeePositionID
		'
		Me.columnEmployeeEmployeePositionID.HeaderText = "Employee Position ID"
		Me.columnEmployeeEmployeePositionID.MappingName = "EmployeePositionID"
		Me.columnEmployeeEmployeePositionID.ReadOnly = True
		Me.columnEmployeeEmployeePositionID.Width = 160
		Me.columnEmployeeEmployeePositionID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		'
		'columnEmployeeEmployeePosition
		'
		Me.columnEmployeeEmployeePosition.HeaderText = "Employee Position"
		Me.columnEmployeeEmployeePosition.MappingName = "EmployeePosition"
		Me.columnEmployeeEmployeePosition.ReadOnly = True
		Me.columnEmployeeEmployeePosition.Width = 400
		Me.columnEmployeeEmployeePosition.Format = " "
		Me.columnEmployeeEmployeePosition.FormatInfo = Nothing
		'
		'columnEmployeeEmployeeNote
		'
		Me.columnEmployeeEmployeeNote.HeaderText = "Employee Note"
		Me.columnEmployeeEmployeeNote.MappingName = "EmployeeNote"
		Me.columnEmployeeEmployeeNote.ReadOnly = True
		Me.columnEmployeeEmployeeNote.Width = 600
		Me.columnEmployeeEmployeeNote.Format = " "
		Me.columnEmployeeEmployeeNote.FormatInfo = Nothing
		'
		'columnEmployeeEmployeeInactive
		'
		Me.columnEmployeeEmployeeInactive.HeaderText = "Employee Inactive"
		Me.columnEmployeeEmployeeInactive.MappingName = "EmployeeInactive"
		Me.columnEmployeeEmployeeInactive.ReadOnly = True
		Me.columnEmployeeEmployeeInactive.Width = 136
		Me.columnEmployeeEmployeeInactive.FalseValue = False
		Me.columnEmployeeEmployeeInactive.TrueValue = True
		'
		'columnEmployeeEmployeeDomainUser
		'
		Me.columnEmployeeEmployeeDomainUser.HeaderText = "Employee User Name"
		Me.columnEmployeeEmployeeDomainUser.MappingName = "EmployeeDomainUser"
		Me.columnEmployeeEmployeeDomainUser.ReadOnly = True
		Me.columnEmployeeEmployeeDomainUser.Width = 400
		Me.columnEmployeeEmployeeDomainUser.Format = " "
		Me.columnEmployeeEmployeeDomainUser.FormatInfo = Nothing
		'
		'columnEmployeeEmployeeMaster
		'
		Me.columnEmployeeEmployeeMaster.HeaderText = "Employee Pa"
		Me.columnEmployeeEmployeeMaster.MappingName = "EmployeeMaster"
		Me.columnEmployeeEmployeeMaster.ReadOnly = True
		Me.columnEmployeeEmployeeMaster.Width = 88
		Me.columnEmployeeEmployeeMaster.FalseValue = False
		Me.columnEmployeeEmployeeMaster.TrueValue = True
		'
		'styleEmployee
		'
		Me.styleEmployee.DataGrid = Me.EmployeeViewDataGrid1
		Me.styleEmployee.MappingName = "Employee"
		Me.styleEmployee.AlternatingBackColor = System.Drawing.Color.Lavender
		Me.styleEmployee.BackColor = System.Drawing.Color.WhiteSmoke
		Me.styleEmployee.ForeColor = System.Drawing.Color.MidnightBlue
		Me.styleEmployee.GridLineColor = System.Drawing.Color.DarkGray
		Me.styleEmployee.HeaderBackColor = System.Drawing.Color.MidnightBlue
		Me.styleEmployee.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
		Me.styleEmployee.HeaderForeColor = System.Drawing.Color.WhiteSmoke
		Me.styleEmployee.LinkColor = System.Drawing.Color.Teal
		Me.styleEmployee.SelectionBackColor = System.Drawing.Color.CadetBlue
		Me.styleEmployee.SelectionForeColor = System.Drawing.Color.WhiteSmoke
		Me.styleEmployee.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnEmployeeEmployeeID, Me.columnEmployeeEmployeeFirstName, Me.columnEmployeeEmployeeLastName, Me.columnEmployeeEmployeePhone, Me.columnEmployeeEmployeePositionID, Me.columnEmployeeEmployeePosition, Me.columnEmployeeEmployeeNote, Me.columnEmployeeEmployeeInactive, Me.columnEmployeeEmployeeDomainUser, Me.columnEmployeeEmployeeMaster})
		'
		'EmployeeViewDataGrid1
		'
		Me.EmployeeViewDataGrid1.Visible = True
		Me.EmployeeViewDataGrid1.Location = New System.Drawing.Point(0, 0)
		Me.EmployeeViewDataGrid1.Name = "EmployeeViewDataGrid1"
		Me.EmployeeViewDataGrid1.Tag = "Employee"
		Me.EmployeeViewDataGrid1.Size = New System.Drawing.Size(512, 324)
		Me.EmployeeViewDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
		Me.EmployeeViewDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
		Me.EmployeeViewDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
		Me.EmployeeViewDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.EmployeeViewDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
		Me.EmployeeViewDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
		Me.EmployeeViewDataGrid1.CreateTableStyles = False
		Me.EmployeeViewDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.EmployeeViewDataGrid1.FillAtStartup = False
		Me.EmployeeViewDataGrid1.FlatMode = True
		Me.EmployeeViewDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
		Me.EmployeeViewDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
		Me.EmployeeViewDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
		Me.EmployeeViewDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
		Me.EmployeeViewDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
		Me.EmployeeViewDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
		Me.EmployeeViewDataGrid1.LinkColor = System.Drawing.Color.Teal
		Me.EmployeeViewDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
		Me.EmployeeViewDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
		Me.EmployeeViewDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
		Me.EmployeeViewDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
		Me.EmployeeViewDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleEmployee})
		'
		'EmployeeViewUserDataGrid
		'
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.EmployeeViewDataGrid1})
		Me.Name = "EmployeeViewUserDataGrid"
		Me.Size = New System.Drawing.Size(512, 324)
		AddHandler Me.Load, AddressOf Me.EmployeeViewUserDataGrid_Load
		CType(Me.EmployeeViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
