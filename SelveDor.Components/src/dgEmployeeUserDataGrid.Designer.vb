<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dgEmployeeUserDataGrid
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private EmployeeDataGrid1 As EmployeeDataGrid
    Private styleEmployee As System.Windows.Forms.DataGridTableStyle
    Private columnEmployeeEmployeeID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnEmployeeEmployeeFirstName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnEmployeeEmployeeLastName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnEmployeeEmployeePhone As System.Windows.Forms.DataGridTextBoxColumn
    Private columnEmployeeEmployeePositionID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnEmployeeEmployeeNote As System.Windows.Forms.DataGridTextBoxColumn
    Private columnEmployeeEmployeeDomainUser As System.Windows.Forms.DataGridTextBoxColumn
    Private columnEmployeeEmployeeMaster As System.Windows.Forms.DataGridBoolColumn
    Private columnEmployeeEmployeeInactive As System.Windows.Forms.DataGridBoolColumn
    Private Sub InitializeComponent()
        Me.EmployeeDataGrid1 = New EmployeeDataGrid
        CType(Me.EmployeeDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleEmployee = New System.Windows.Forms.DataGridTableStyle
        Me.columnEmployeeEmployeeID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnEmployeeEmployeeFirstName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnEmployeeEmployeeLastName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnEmployeeEmployeePhone = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnEmployeeEmployeePositionID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnEmployeeEmployeeNote = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnEmployeeEmployeeDomainUser = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnEmployeeEmployeeMaster = New System.Windows.Forms.DataGridBoolColumn
        Me.columnEmployeeEmployeeInactive = New System.Windows.Forms.DataGridBoolColumn
        Me.SuspendLayout()
        '
        'columnEmployeeEmployeeID
        '
        Me.columnEmployeeEmployeeID.HeaderText = "Employee ID"
        Me.columnEmployeeEmployeeID.MappingName = "EmployeeID"
        Me.columnEmployeeEmployeeID.ReadOnly = False
        Me.columnEmployeeEmployeeID.Width = 88
        Me.columnEmployeeEmployeeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnEmployeeEmployeeFirstName
        '
        Me.columnEmployeeEmployeeFirstName.HeaderText = "Employee First Name"
        Me.columnEmployeeEmployeeFirstName.MappingName = "EmployeeFirstName"
        Me.columnEmployeeEmployeeFirstName.ReadOnly = False
        Me.columnEmployeeEmployeeFirstName.Width = 152
        Me.columnEmployeeEmployeeFirstName.Format = " "
        Me.columnEmployeeEmployeeFirstName.FormatInfo = Nothing

        '
        'columnEmployeeEmployeeLastName
        '
        Me.columnEmployeeEmployeeLastName.HeaderText = "Employee Last Name"
        Me.columnEmployeeEmployeeLastName.MappingName = "EmployeeLastName"
        Me.columnEmployeeEmployeeLastName.ReadOnly = False
        Me.columnEmployeeEmployeeLastName.Width = 144
        Me.columnEmployeeEmployeeLastName.Format = " "
        Me.columnEmployeeEmployeeLastName.FormatInfo = Nothing

        '
        'columnEmployeeEmployeePhone
        '
        Me.columnEmployeeEmployeePhone.HeaderText = "Employee Phone"
        Me.columnEmployeeEmployeePhone.MappingName = "EmployeePhone"
        Me.columnEmployeeEmployeePhone.ReadOnly = False
        Me.columnEmployeeEmployeePhone.Width = 120
        Me.columnEmployeeEmployeePhone.Format = " "
        Me.columnEmployeeEmployeePhone.FormatInfo = Nothing

        '
        'columnEmployeeEmployeePositionID
        '
        Me.columnEmployeeEmployeePositionID.HeaderText = "Employee Position ID"
        Me.columnEmployeeEmployeePositionID.MappingName = "EmployeePositionID"
        Me.columnEmployeeEmployeePositionID.ReadOnly = False
        Me.columnEmployeeEmployeePositionID.Width = 160
        Me.columnEmployeeEmployeePositionID.Alignment = System.Windows.Forms.HorizontalAlignment.Right

        '
        'columnEmployeeEmployeeNote
        '
        Me.columnEmployeeEmployeeNote.HeaderText = "Employee Note"
        Me.columnEmployeeEmployeeNote.MappingName = "EmployeeNote"
        Me.columnEmployeeEmployeeNote.ReadOnly = False
        Me.columnEmployeeEmployeeNote.Width = 600
        Me.columnEmployeeEmployeeNote.Format = " "
        Me.columnEmployeeEmployeeNote.FormatInfo = Nothing

        '
        'columnEmployeeEmployeeDomainUser
        '
        Me.columnEmployeeEmployeeDomainUser.HeaderText = "Employee Domain Name"
        Me.columnEmployeeEmployeeDomainUser.MappingName = "EmployeeDomainUser"
        Me.columnEmployeeEmployeeDomainUser.ReadOnly = False
        Me.columnEmployeeEmployeeDomainUser.Width = 160
        Me.columnEmployeeEmployeeDomainUser.Format = " "
        Me.columnEmployeeEmployeeDomainUser.FormatInfo = Nothing

        '
        'columnEmployeeEmployeeMaster
        '
        Me.columnEmployeeEmployeeMaster.HeaderText = "Employee Master"
        Me.columnEmployeeEmployeeMaster.MappingName = "EmployeeMaster"
        Me.columnEmployeeEmployeeMaster.ReadOnly = False
        Me.columnEmployeeEmployeeMaster.Width = 120
        Me.columnEmployeeEmployeeMaster.FalseValue = False
        Me.columnEmployeeEmployeeMaster.TrueValue = True

        '
        'columnEmployeeEmployeeInactive
        '
        Me.columnEmployeeEmployeeInactive.HeaderText = "Employee Inactive"
        Me.columnEmployeeEmployeeInactive.MappingName = "EmployeeInactive"
        Me.columnEmployeeEmployeeInactive.ReadOnly = False
        Me.columnEmployeeEmployeeInactive.Width = 136
        Me.columnEmployeeEmployeeInactive.FalseValue = False
        Me.columnEmployeeEmployeeInactive.TrueValue = True

        '
        'styleEmployee
        '
        Me.styleEmployee.DataGrid = Me.EmployeeDataGrid1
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
        Me.styleEmployee.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnEmployeeEmployeeID, Me.columnEmployeeEmployeeFirstName, Me.columnEmployeeEmployeeLastName, Me.columnEmployeeEmployeePhone, Me.columnEmployeeEmployeePositionID, Me.columnEmployeeEmployeeNote, Me.columnEmployeeEmployeeDomainUser, Me.columnEmployeeEmployeeMaster, Me.columnEmployeeEmployeeInactive})
        '
        'EmployeeDataGrid1
        '
        Me.EmployeeDataGrid1.Visible = True
        Me.EmployeeDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.EmployeeDataGrid1.Name = "EmployeeDataGrid1"
        Me.EmployeeDataGrid1.Tag = "Employee"
        Me.EmployeeDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.EmployeeDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.EmployeeDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.EmployeeDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.EmployeeDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.EmployeeDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.EmployeeDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.EmployeeDataGrid1.CreateTableStyles = False
        Me.EmployeeDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmployeeDataGrid1.FillAtStartup = False
        Me.EmployeeDataGrid1.FlatMode = True
        Me.EmployeeDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.EmployeeDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.EmployeeDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.EmployeeDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.EmployeeDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.EmployeeDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.EmployeeDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.EmployeeDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.EmployeeDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.EmployeeDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.EmployeeDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.EmployeeDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleEmployee})
        '
        'dgEmployeeUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.EmployeeDataGrid1})
        Me.Name = "dgEmployeeUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Load, AddressOf Me.dgEmployeeUserDataGrid_Load
        CType(Me.EmployeeDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
