Partial Class dgCompanyContactViewUserDataGrid
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If (Not (components) Is Nothing) Then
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
        Me.CompanyContactViewDataGrid1 = New CompanyContactViewDataGrid
        CType(Me.CompanyContactViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleCompanyContact = New System.Windows.Forms.DataGridTableStyle
        Me.columnCompanyContactCompanyID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyContactCompanyName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyContactCompanyContactID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyContactCompanyContactFirstName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyContactCompanyContactLastName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyContactCompanyContactNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyContactCompanyFaxNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyContactCompanyEmail = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyContactCompanyContactInactive = New System.Windows.Forms.DataGridBoolColumn
        Me.SuspendLayout()
        '
        'columnCompanyContactCompanyID
        '
        Me.columnCompanyContactCompanyID.HeaderText = ""
        Me.columnCompanyContactCompanyID.MappingName = "CompanyID"
        Me.columnCompanyContactCompanyID.ReadOnly = True
        Me.columnCompanyContactCompanyID.Width = 0
        Me.columnCompanyContactCompanyID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyContactCompanyName
        '
        Me.columnCompanyContactCompanyName.HeaderText = "Company"
        Me.columnCompanyContactCompanyName.MappingName = "CompanyName"
        Me.columnCompanyContactCompanyName.ReadOnly = True
        Me.columnCompanyContactCompanyName.Width = 200
        Me.columnCompanyContactCompanyName.Format = " "
        Me.columnCompanyContactCompanyName.FormatInfo = Nothing
        '
        'columnCompanyContactCompanyContactID
        '
        Me.columnCompanyContactCompanyContactID.HeaderText = ""
        Me.columnCompanyContactCompanyContactID.MappingName = "CompanyContactID"
        Me.columnCompanyContactCompanyContactID.ReadOnly = True
        Me.columnCompanyContactCompanyContactID.Width = 0
        Me.columnCompanyContactCompanyContactID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyContactCompanyContactFirstName
        '
        Me.columnCompanyContactCompanyContactFirstName.HeaderText = "First Name"
        Me.columnCompanyContactCompanyContactFirstName.MappingName = "CompanyContactFirstName"
        Me.columnCompanyContactCompanyContactFirstName.ReadOnly = True
        Me.columnCompanyContactCompanyContactFirstName.Width = 130
        Me.columnCompanyContactCompanyContactFirstName.Format = " "
        Me.columnCompanyContactCompanyContactFirstName.FormatInfo = Nothing
        '
        'columnCompanyContactCompanyContactLastName
        '
        Me.columnCompanyContactCompanyContactLastName.HeaderText = "Last Name"
        Me.columnCompanyContactCompanyContactLastName.MappingName = "CompanyContactLastName"
        Me.columnCompanyContactCompanyContactLastName.ReadOnly = True
        Me.columnCompanyContactCompanyContactLastName.Width = 130
        Me.columnCompanyContactCompanyContactLastName.Format = " "
        Me.columnCompanyContactCompanyContactLastName.FormatInfo = Nothing
        '
        'columnCompanyContactCompanyContactNo
        '
        Me.columnCompanyContactCompanyContactNo.HeaderText = "Contact No"
        Me.columnCompanyContactCompanyContactNo.MappingName = "CompanyContactNo"
        Me.columnCompanyContactCompanyContactNo.ReadOnly = True
        Me.columnCompanyContactCompanyContactNo.Width = 110
        Me.columnCompanyContactCompanyContactNo.Format = " "
        Me.columnCompanyContactCompanyContactNo.FormatInfo = Nothing
        '
        'columnCompanyContactCompanyFaxNo
        '
        Me.columnCompanyContactCompanyFaxNo.HeaderText = "Fax No"
        Me.columnCompanyContactCompanyFaxNo.MappingName = "CompanyFaxNo"
        Me.columnCompanyContactCompanyFaxNo.ReadOnly = True
        Me.columnCompanyContactCompanyFaxNo.Width = 110
        Me.columnCompanyContactCompanyFaxNo.Format = " "
        Me.columnCompanyContactCompanyFaxNo.FormatInfo = Nothing
        '
        'columnCompanyContactCompanyEmail
        '
        Me.columnCompanyContactCompanyEmail.HeaderText = "Email"
        Me.columnCompanyContactCompanyEmail.MappingName = "CompanyEmail"
        Me.columnCompanyContactCompanyEmail.ReadOnly = True
        Me.columnCompanyContactCompanyEmail.Width = 160
        Me.columnCompanyContactCompanyEmail.Format = " "
        Me.columnCompanyContactCompanyEmail.FormatInfo = Nothing
        '
        'columnCompanyContactCompanyContactInactive
        '
        Me.columnCompanyContactCompanyContactInactive.HeaderText = "Contact Inactive"
        Me.columnCompanyContactCompanyContactInactive.MappingName = "CompanyContactInactive"
        Me.columnCompanyContactCompanyContactInactive.ReadOnly = True
        Me.columnCompanyContactCompanyContactInactive.Width = 110
        Me.columnCompanyContactCompanyContactInactive.FalseValue = False
        Me.columnCompanyContactCompanyContactInactive.TrueValue = True
        '
        'styleCompanyContact
        '
        Me.styleCompanyContact.DataGrid = Me.CompanyContactViewDataGrid1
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
        Me.styleCompanyContact.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnCompanyContactCompanyID, Me.columnCompanyContactCompanyName, Me.columnCompanyContactCompanyContactID, Me.columnCompanyContactCompanyContactFirstName, Me.columnCompanyContactCompanyContactLastName, Me.columnCompanyContactCompanyContactNo, Me.columnCompanyContactCompanyFaxNo, Me.columnCompanyContactCompanyEmail, Me.columnCompanyContactCompanyContactInactive})
        '
        'CompanyContactViewDataGrid1
        '
        Me.CompanyContactViewDataGrid1.Visible = True
        Me.CompanyContactViewDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.CompanyContactViewDataGrid1.Name = "CompanyContactViewDataGrid1"
        Me.CompanyContactViewDataGrid1.Tag = "CompanyContact"
        Me.CompanyContactViewDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.CompanyContactViewDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.CompanyContactViewDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyContactViewDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyContactViewDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CompanyContactViewDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.CompanyContactViewDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyContactViewDataGrid1.CreateTableStyles = False
        Me.CompanyContactViewDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CompanyContactViewDataGrid1.FillAtStartup = False
        Me.CompanyContactViewDataGrid1.FlatMode = True
        Me.CompanyContactViewDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.CompanyContactViewDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyContactViewDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.CompanyContactViewDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.CompanyContactViewDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CompanyContactViewDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyContactViewDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.CompanyContactViewDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.CompanyContactViewDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyContactViewDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.CompanyContactViewDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyContactViewDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleCompanyContact})
        '
        'dgCompanyContactViewUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CompanyContactViewDataGrid1})
        Me.Name = "dgCompanyContactViewUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.dgCompanyContactViewUserDataGrid_Load
        CType(Me.CompanyContactViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private CompanyContactViewDataGrid1 As CompanyContactViewDataGrid
    Private styleCompanyContact As System.Windows.Forms.DataGridTableStyle
    Private columnCompanyContactCompanyID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyContactID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyContactFirstName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyContactLastName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyContactNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyFaxNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyEmail As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyContactCompanyContactInactive As System.Windows.Forms.DataGridBoolColumn
End Class
