Partial Class SecurityLevelUserDataGrid
    Inherits System.Windows.Forms.UserControl

#Region " Designer generated code "

    'UserControl overrides dispose to clean up the component list.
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
    Private SecurityLevelDataGrid1 As SelveDor.Components.SecurityLevelDataGrid
    Private styleSecurityLevel As System.Windows.Forms.DataGridTableStyle
    Private columnSecurityLevelSecurityLevelID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnSecurityLevelSecurityLevelDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnSecurityLevelSecurityLevelActive As System.Windows.Forms.DataGridBoolColumn

    Private styleSecurityLevelDetails As System.Windows.Forms.DataGridTableStyle
    Private columnSecurityLevelDetailsSecurityLevelID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnSecurityLevelDetailsSecurityLevelForm As System.Windows.Forms.DataGridTextBoxColumn
    Private columnSecurityLevelDetailsSecurityLevelFieldsEnabled As System.Windows.Forms.DataGridTextBoxColumn
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SecurityLevelUserDataGrid))
        Me.SecurityLevelDataGrid1 = New SelveDor.Components.SecurityLevelDataGrid()
        Me.styleSecurityLevelDetails = New System.Windows.Forms.DataGridTableStyle()
        Me.columnSecurityLevelDetailsSecurityLevelForm = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnSecurityLevelDetailsSecurityLevelFieldsEnabled = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.styleSecurityLevel = New System.Windows.Forms.DataGridTableStyle()
        Me.columnSecurityLevelSecurityLevelID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnSecurityLevelSecurityLevelDescription = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnSecurityLevelSecurityLevelActive = New System.Windows.Forms.DataGridBoolColumn()
        Me.columnSecurityLevelDetailsSecurityLevelID = New System.Windows.Forms.DataGridTextBoxColumn()
        CType(Me.SecurityLevelDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SecurityLevelDataGrid1
        '
        Me.SecurityLevelDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.SecurityLevelDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SecurityLevelDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.SecurityLevelDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SecurityLevelDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.SecurityLevelDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.SecurityLevelDataGrid1.CreateTableStyles = False
        Me.SecurityLevelDataGrid1.DataMember = ""
        Me.SecurityLevelDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SecurityLevelDataGrid1.FillAtStartup = False
        Me.SecurityLevelDataGrid1.FlatMode = True
        Me.SecurityLevelDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.SecurityLevelDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.SecurityLevelDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.SecurityLevelDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.SecurityLevelDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.SecurityLevelDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.SecurityLevelDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.SecurityLevelDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.SecurityLevelDataGrid1.Name = "SecurityLevelDataGrid1"
        Me.SecurityLevelDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.SecurityLevelDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.SecurityLevelDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.SecurityLevelDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.SecurityLevelDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.SecurityLevelDataGrid1.TabIndex = 0
        Me.SecurityLevelDataGrid1.Tag = "SecurityLevel"
        '
        'styleSecurityLevelDetails
        '
        Me.styleSecurityLevelDetails.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleSecurityLevelDetails.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleSecurityLevelDetails.DataGrid = Me.SecurityLevelDataGrid1
        Me.styleSecurityLevelDetails.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleSecurityLevelDetails.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnSecurityLevelDetailsSecurityLevelForm, Me.columnSecurityLevelDetailsSecurityLevelFieldsEnabled})
        Me.styleSecurityLevelDetails.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleSecurityLevelDetails.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleSecurityLevelDetails.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleSecurityLevelDetails.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleSecurityLevelDetails.LinkColor = System.Drawing.Color.Teal
        Me.styleSecurityLevelDetails.MappingName = "SecurityLevelDetails"
        Me.styleSecurityLevelDetails.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleSecurityLevelDetails.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        '
        'columnSecurityLevelDetailsSecurityLevelForm
        '
        Me.columnSecurityLevelDetailsSecurityLevelForm.Format = ""
        Me.columnSecurityLevelDetailsSecurityLevelForm.FormatInfo = Nothing
        Me.columnSecurityLevelDetailsSecurityLevelForm.HeaderText = "Security Level Form"
        Me.columnSecurityLevelDetailsSecurityLevelForm.MappingName = "SecurityLevelForm"
        Me.columnSecurityLevelDetailsSecurityLevelForm.Width = 400
        '
        'columnSecurityLevelDetailsSecurityLevelFieldsEnabled
        '
        Me.columnSecurityLevelDetailsSecurityLevelFieldsEnabled.Format = ""
        Me.columnSecurityLevelDetailsSecurityLevelFieldsEnabled.FormatInfo = Nothing
        Me.columnSecurityLevelDetailsSecurityLevelFieldsEnabled.HeaderText = "Security Level Fields Enabled"
        Me.columnSecurityLevelDetailsSecurityLevelFieldsEnabled.MappingName = "SecurityLevelFieldsEnabled"
        Me.columnSecurityLevelDetailsSecurityLevelFieldsEnabled.Width = 800
        '
        'styleSecurityLevel
        '
        Me.styleSecurityLevel.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleSecurityLevel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleSecurityLevel.DataGrid = Me.SecurityLevelDataGrid1
        Me.styleSecurityLevel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleSecurityLevel.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnSecurityLevelSecurityLevelID, Me.columnSecurityLevelSecurityLevelDescription, Me.columnSecurityLevelSecurityLevelActive})
        Me.styleSecurityLevel.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleSecurityLevel.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleSecurityLevel.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleSecurityLevel.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleSecurityLevel.LinkColor = System.Drawing.Color.Teal
        Me.styleSecurityLevel.MappingName = "SecurityLevel"
        Me.styleSecurityLevel.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleSecurityLevel.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.SecurityLevelDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleSecurityLevelDetails, Me.styleSecurityLevel})
        '
        'columnSecurityLevelSecurityLevelID
        '
        Me.columnSecurityLevelSecurityLevelID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnSecurityLevelSecurityLevelID.Format = ""
        Me.columnSecurityLevelSecurityLevelID.FormatInfo = Nothing
        Me.columnSecurityLevelSecurityLevelID.HeaderText = "ID"
        Me.columnSecurityLevelSecurityLevelID.MappingName = "SecurityLevelID"
        Me.columnSecurityLevelSecurityLevelID.Width = 48
        '
        'columnSecurityLevelSecurityLevelDescription
        '
        Me.columnSecurityLevelSecurityLevelDescription.Format = ""
        Me.columnSecurityLevelSecurityLevelDescription.FormatInfo = Nothing
        Me.columnSecurityLevelSecurityLevelDescription.HeaderText = "Security Level Description"
        Me.columnSecurityLevelSecurityLevelDescription.MappingName = "SecurityLevelDescription"
        Me.columnSecurityLevelSecurityLevelDescription.Width = 400
        '
        'columnSecurityLevelSecurityLevelActive
        '
        Me.columnSecurityLevelSecurityLevelActive.FalseValue = CType(False, Object)
        Me.columnSecurityLevelSecurityLevelActive.HeaderText = "Active"
        Me.columnSecurityLevelSecurityLevelActive.MappingName = "SecurityLevelActive"
        Me.columnSecurityLevelSecurityLevelActive.NullValue = resources.GetObject("columnSecurityLevelSecurityLevelActive.NullValue")
        Me.columnSecurityLevelSecurityLevelActive.TrueValue = CType(True, Object)
        Me.columnSecurityLevelSecurityLevelActive.Width = 48
        '
        'columnSecurityLevelDetailsSecurityLevelID
        '
        Me.columnSecurityLevelDetailsSecurityLevelID.Format = ""
        Me.columnSecurityLevelDetailsSecurityLevelID.FormatInfo = Nothing
        Me.columnSecurityLevelDetailsSecurityLevelID.MappingName = ""
        Me.columnSecurityLevelDetailsSecurityLevelID.Width = -1
        '
        'SecurityLevelUserDataGrid
        '
        Me.Controls.Add(Me.SecurityLevelDataGrid1)
        Me.Name = "SecurityLevelUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        CType(Me.SecurityLevelDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
