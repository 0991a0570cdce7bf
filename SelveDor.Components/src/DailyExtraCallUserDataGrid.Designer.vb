<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DailyExtraCallUserDataGrid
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

    Private components As System.ComponentModel.IContainer = Nothing

    Private DailyExtraCallDataGrid1 As DailyExtraCallDataGrid
    Private styleCompanyContact As System.Windows.Forms.DataGridTableStyle
    Private columnCompanyContactCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyContactID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyContactFirstName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyContactLastName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyContactNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyContactAnotherCallDateTime As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnCompanyContactCompanyContactInactive As System.Windows.Forms.DataGridBoolColumn
    Private columnCompanyContactCompanyContactCompleted As System.Windows.Forms.DataGridBoolColumn

    Private Sub InitializeComponent()
        Me.DailyExtraCallDataGrid1 = New SelveDor.Components.DailyExtraCallDataGrid()
        CType(Me.DailyExtraCallDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleCompanyContact = New System.Windows.Forms.DataGridTableStyle()
        Me.columnCompanyContactCompanyName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyContactCompanyContactID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyContactCompanyContactFirstName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyContactCompanyContactLastName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyContactCompanyContactNo = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnCompanyContactCompanyContactAnotherCallDateTime = New Deklarit.WinHelper.DataGridDateTimePickerColumn()
        Me.columnCompanyContactCompanyContactInactive = New System.Windows.Forms.DataGridBoolColumn()
        Me.columnCompanyContactCompanyContactCompleted = New System.Windows.Forms.DataGridBoolColumn()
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
        'columnCompanyContactCompanyContactAnotherCallDateTime
        '
        Me.columnCompanyContactCompanyContactAnotherCallDateTime.HeaderText = "Company Contact Another Date"
        Me.columnCompanyContactCompanyContactAnotherCallDateTime.MappingName = "CompanyContactAnotherCallDateTime"
        Me.columnCompanyContactCompanyContactAnotherCallDateTime.ReadOnly = True
        Me.columnCompanyContactCompanyContactAnotherCallDateTime.Width = 224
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
        Me.styleCompanyContact.DataGrid = Me.DailyExtraCallDataGrid1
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
        Me.styleCompanyContact.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnCompanyContactCompanyName, Me.columnCompanyContactCompanyContactID, Me.columnCompanyContactCompanyContactFirstName, Me.columnCompanyContactCompanyContactLastName, Me.columnCompanyContactCompanyContactNo, Me.columnCompanyContactCompanyContactAnotherCallDateTime, Me.columnCompanyContactCompanyContactInactive, Me.columnCompanyContactCompanyContactCompleted})
        '
        'DailyExtraCallDataGrid1
        '
        Me.DailyExtraCallDataGrid1.Visible = True
        Me.DailyExtraCallDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.DailyExtraCallDataGrid1.Name = "DailyExtraCallDataGrid1"
        Me.DailyExtraCallDataGrid1.Tag = "CompanyContact"
        Me.DailyExtraCallDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.DailyExtraCallDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.DailyExtraCallDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DailyExtraCallDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DailyExtraCallDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DailyExtraCallDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.DailyExtraCallDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.DailyExtraCallDataGrid1.CreateTableStyles = False
        Me.DailyExtraCallDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DailyExtraCallDataGrid1.FillAtStartup = False
        Me.DailyExtraCallDataGrid1.FlatMode = True
        Me.DailyExtraCallDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.DailyExtraCallDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.DailyExtraCallDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.DailyExtraCallDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.DailyExtraCallDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.DailyExtraCallDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.DailyExtraCallDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.DailyExtraCallDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.DailyExtraCallDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.DailyExtraCallDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.DailyExtraCallDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.DailyExtraCallDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleCompanyContact})
        '
        'DailyExtraCallUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.DailyExtraCallDataGrid1})
        Me.Name = "DailyExtraCallUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf DailyExtraCallUserDataGrid_Load
        CType(Me.DailyExtraCallDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
