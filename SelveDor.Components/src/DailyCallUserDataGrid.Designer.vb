Imports System.ComponentModel
Partial Class DailyCallUserDataGrid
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
    Private DailyCallDataGrid1 As SelveDor.Components.DailyCallDataGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing
    Private styleCompanyContact As System.Windows.Forms.DataGridTableStyle
    Private columnCompanyContactCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyContactID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyContactFirstName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyContactLastName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyContactNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyContactMonday As System.Windows.Forms.DataGridBoolColumn
    Private columnCompanyContactCompanyContactTuesday As System.Windows.Forms.DataGridBoolColumn
    Private columnCompanyContactCompanyContactWednesday As System.Windows.Forms.DataGridBoolColumn
    Private columnCompanyContactCompanyContactThursday As System.Windows.Forms.DataGridBoolColumn
    Private columnCompanyContactCompanyContactFriday As System.Windows.Forms.DataGridBoolColumn
    Private columnCompanyContactCompanyContactCallTime As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyContactInactive As System.Windows.Forms.DataGridBoolColumn
    Private columnCompanyContactCompanyContactCompleted As System.Windows.Forms.DataGridBoolColumn

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.DailyCallDataGrid1 = New SelveDor.Components.DailyCallDataGrid
        CType(Me.DailyCallDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleCompanyContact = New System.Windows.Forms.DataGridTableStyle
        Me.columnCompanyContactCompanyName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyContactCompanyContactID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyContactCompanyContactFirstName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyContactCompanyContactLastName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyContactCompanyContactNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyContactCompanyContactMonday = New System.Windows.Forms.DataGridBoolColumn
        Me.columnCompanyContactCompanyContactTuesday = New System.Windows.Forms.DataGridBoolColumn
        Me.columnCompanyContactCompanyContactWednesday = New System.Windows.Forms.DataGridBoolColumn
        Me.columnCompanyContactCompanyContactThursday = New System.Windows.Forms.DataGridBoolColumn
        Me.columnCompanyContactCompanyContactFriday = New System.Windows.Forms.DataGridBoolColumn
        Me.columnCompanyContactCompanyContactCallTime = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyContactCompanyContactInactive = New System.Windows.Forms.DataGridBoolColumn
        Me.columnCompanyContactCompanyContactCompleted = New System.Windows.Forms.DataGridBoolColumn
        Me.SuspendLayout()
        '
        'columnCompanyContactCompanyName
        '
        Me.columnCompanyContactCompanyName.HeaderText = "Company Name"
        Me.columnCompanyContactCompanyName.MappingName = "CompanyName"
        Me.columnCompanyContactCompanyName.ReadOnly = True
        Me.columnCompanyContactCompanyName.Width = 400
        Me.columnCompanyContactCompanyName.Format = " "
        Me.columnCompanyContactCompanyName.FormatInfo = Nothing
        '
        'columnCompanyContactCompanyContactID
        '
        Me.columnCompanyContactCompanyContactID.HeaderText = "Company Contact ID"
        Me.columnCompanyContactCompanyContactID.MappingName = "CompanyContactID"
        Me.columnCompanyContactCompanyContactID.ReadOnly = True
        Me.columnCompanyContactCompanyContactID.Width = 144
        Me.columnCompanyContactCompanyContactID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyContactCompanyContactFirstName
        '
        Me.columnCompanyContactCompanyContactFirstName.HeaderText = "Company Contact First Name"
        Me.columnCompanyContactCompanyContactFirstName.MappingName = "CompanyContactFirstName"
        Me.columnCompanyContactCompanyContactFirstName.ReadOnly = True
        Me.columnCompanyContactCompanyContactFirstName.Width = 400
        Me.columnCompanyContactCompanyContactFirstName.Format = " "
        Me.columnCompanyContactCompanyContactFirstName.FormatInfo = Nothing
        '
        'columnCompanyContactCompanyContactLastName
        '
        Me.columnCompanyContactCompanyContactLastName.HeaderText = "Company Contact Last Name"
        Me.columnCompanyContactCompanyContactLastName.MappingName = "CompanyContactLastName"
        Me.columnCompanyContactCompanyContactLastName.ReadOnly = True
        Me.columnCompanyContactCompanyContactLastName.Width = 400
        Me.columnCompanyContactCompanyContactLastName.Format = " "
        Me.columnCompanyContactCompanyContactLastName.FormatInfo = Nothing
        '
        'columnCompanyContactCompanyContactNo
        '
        Me.columnCompanyContactCompanyContactNo.HeaderText = "Company Contact No"
        Me.columnCompanyContactCompanyContactNo.MappingName = "CompanyContactNo"
        Me.columnCompanyContactCompanyContactNo.ReadOnly = True
        Me.columnCompanyContactCompanyContactNo.Width = 144
        Me.columnCompanyContactCompanyContactNo.Format = " "
        Me.columnCompanyContactCompanyContactNo.FormatInfo = Nothing
        '
        'columnCompanyContactCompanyContactMonday
        '
        Me.columnCompanyContactCompanyContactMonday.HeaderText = "Company Contact Monday"
        Me.columnCompanyContactCompanyContactMonday.MappingName = "CompanyContactMonday"
        Me.columnCompanyContactCompanyContactMonday.ReadOnly = True
        Me.columnCompanyContactCompanyContactMonday.Width = 176
        Me.columnCompanyContactCompanyContactMonday.FalseValue = False
        Me.columnCompanyContactCompanyContactMonday.TrueValue = True
        '
        'columnCompanyContactCompanyContactTuesday
        '
        Me.columnCompanyContactCompanyContactTuesday.HeaderText = "Company Contact Tuesday"
        Me.columnCompanyContactCompanyContactTuesday.MappingName = "CompanyContactTuesday"
        Me.columnCompanyContactCompanyContactTuesday.ReadOnly = True
        Me.columnCompanyContactCompanyContactTuesday.Width = 184
        Me.columnCompanyContactCompanyContactTuesday.FalseValue = False
        Me.columnCompanyContactCompanyContactTuesday.TrueValue = True
        '
        'columnCompanyContactCompanyContactWednesday
        '
        Me.columnCompanyContactCompanyContactWednesday.HeaderText = "Company Contact Wednesday"
        Me.columnCompanyContactCompanyContactWednesday.MappingName = "CompanyContactWednesday"
        Me.columnCompanyContactCompanyContactWednesday.ReadOnly = True
        Me.columnCompanyContactCompanyContactWednesday.Width = 200
        Me.columnCompanyContactCompanyContactWednesday.FalseValue = False
        Me.columnCompanyContactCompanyContactWednesday.TrueValue = True
        '
        'columnCompanyContactCompanyContactThursday
        '
        Me.columnCompanyContactCompanyContactThursday.HeaderText = "Company Contact Thursday"
        Me.columnCompanyContactCompanyContactThursday.MappingName = "CompanyContactThursday"
        Me.columnCompanyContactCompanyContactThursday.ReadOnly = True
        Me.columnCompanyContactCompanyContactThursday.Width = 192
        Me.columnCompanyContactCompanyContactThursday.FalseValue = False
        Me.columnCompanyContactCompanyContactThursday.TrueValue = True
        '
        'columnCompanyContactCompanyContactFriday
        '
        Me.columnCompanyContactCompanyContactFriday.HeaderText = "Company Contact Friday"
        Me.columnCompanyContactCompanyContactFriday.MappingName = "CompanyContactFriday"
        Me.columnCompanyContactCompanyContactFriday.ReadOnly = True
        Me.columnCompanyContactCompanyContactFriday.Width = 176
        Me.columnCompanyContactCompanyContactFriday.FalseValue = False
        Me.columnCompanyContactCompanyContactFriday.TrueValue = True
        '
        'columnCompanyContactCompanyContactCallTime
        '
        Me.columnCompanyContactCompanyContactCallTime.HeaderText = "Company Contact Call Time"
        Me.columnCompanyContactCompanyContactCallTime.MappingName = "CompanyContactCallTime"
        Me.columnCompanyContactCompanyContactCallTime.ReadOnly = True
        Me.columnCompanyContactCompanyContactCallTime.Width = 200
        Me.columnCompanyContactCompanyContactCallTime.Format = " "
        Me.columnCompanyContactCompanyContactCallTime.FormatInfo = Nothing
        '
        'columnCompanyContactCompanyContactInactive
        '
        Me.columnCompanyContactCompanyContactInactive.HeaderText = "Company Contact Inactive"
        Me.columnCompanyContactCompanyContactInactive.MappingName = "CompanyContactInactive"
        Me.columnCompanyContactCompanyContactInactive.ReadOnly = True
        Me.columnCompanyContactCompanyContactInactive.Width = 192
        Me.columnCompanyContactCompanyContactInactive.FalseValue = False
        Me.columnCompanyContactCompanyContactInactive.TrueValue = True
        '
        'columnCompanyContactCompanyContactCompleted
        '
        Me.columnCompanyContactCompanyContactCompleted.HeaderText = "Company Contact Completed"
        Me.columnCompanyContactCompanyContactCompleted.MappingName = "CompanyContactCompleted"
        Me.columnCompanyContactCompanyContactCompleted.ReadOnly = True
        Me.columnCompanyContactCompanyContactCompleted.Width = 200
        Me.columnCompanyContactCompanyContactCompleted.FalseValue = False
        Me.columnCompanyContactCompanyContactCompleted.TrueValue = True
        '
        'styleCompanyContact
        '
        Me.styleCompanyContact.DataGrid = Me.DailyCallDataGrid1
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
        Me.styleCompanyContact.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnCompanyContactCompanyName, Me.columnCompanyContactCompanyContactID, Me.columnCompanyContactCompanyContactFirstName, Me.columnCompanyContactCompanyContactLastName, Me.columnCompanyContactCompanyContactNo, Me.columnCompanyContactCompanyContactMonday, Me.columnCompanyContactCompanyContactTuesday, Me.columnCompanyContactCompanyContactWednesday, Me.columnCompanyContactCompanyContactThursday, Me.columnCompanyContactCompanyContactFriday, Me.columnCompanyContactCompanyContactCallTime, Me.columnCompanyContactCompanyContactInactive, Me.columnCompanyContactCompanyContactCompleted})
        '
        'DailyCallDataGrid1
        '
        Me.DailyCallDataGrid1.Visible = True
        Me.DailyCallDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.DailyCallDataGrid1.Name = "DailyCallDataGrid1"
        Me.DailyCallDataGrid1.Tag = "CompanyContact"
        Me.DailyCallDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.DailyCallDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.DailyCallDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DailyCallDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DailyCallDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DailyCallDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.DailyCallDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.DailyCallDataGrid1.CreateTableStyles = False
        Me.DailyCallDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DailyCallDataGrid1.FillAtStartup = False
        Me.DailyCallDataGrid1.FlatMode = True
        Me.DailyCallDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.DailyCallDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.DailyCallDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.DailyCallDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.DailyCallDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.DailyCallDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.DailyCallDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.DailyCallDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.DailyCallDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.DailyCallDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.DailyCallDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.DailyCallDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleCompanyContact})
        '
        'DailyCallUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.DailyCallDataGrid1})
        Me.Name = "DailyCallUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Load, AddressOf Me.DailyCallUserDataGrid_Load
        CType(Me.DailyCallDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
