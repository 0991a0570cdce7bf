<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogViewUserDataGrid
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private LogViewDataGrid1 As LogViewDataGrid
    Private styleLog As System.Windows.Forms.DataGridTableStyle
    Private columnLogfldLogID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnLogfldLogDateTime As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnLogfldLogTypeID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnLogfldLogTypeDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnLogEmployeeID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnLogEmployeeFirstName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnLogEmployeeLastName As System.Windows.Forms.DataGridTextBoxColumn
    Private WithEvents columnLogfldLogDescription As System.Windows.Forms.DataGridTextBoxColumn

    Private Sub InitializeComponent()
        Me.LogViewDataGrid1 = New LogViewDataGrid
        Me.styleLog = New System.Windows.Forms.DataGridTableStyle
        Me.columnLogfldLogID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnLogfldLogDateTime = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        Me.columnLogfldLogTypeID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnLogfldLogTypeDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnLogfldLogDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnLogEmployeeID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnLogEmployeeFirstName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnLogEmployeeLastName = New System.Windows.Forms.DataGridTextBoxColumn
        CType(Me.LogViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LogViewDataGrid1
        '
        Me.LogViewDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.LogViewDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LogViewDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.LogViewDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LogViewDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.LogViewDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.LogViewDataGrid1.CreateTableStyles = False
        Me.LogViewDataGrid1.DataMember = ""
        Me.LogViewDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LogViewDataGrid1.FillAtStartup = False
        Me.LogViewDataGrid1.FlatMode = True
        Me.LogViewDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.LogViewDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LogViewDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.LogViewDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.LogViewDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LogViewDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.LogViewDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.LogViewDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.LogViewDataGrid1.Name = "LogViewDataGrid1"
        Me.LogViewDataGrid1.ParameterdteEndDate = New Date(2012, 7, 21, 13, 54, 32, 667)
        Me.LogViewDataGrid1.ParameterdteStartDate = New Date(2012, 7, 21, 13, 54, 32, 667)
        Me.LogViewDataGrid1.ParameterintType = 0
        Me.LogViewDataGrid1.ParameterstrNote = ""
        Me.LogViewDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.LogViewDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.LogViewDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.LogViewDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.LogViewDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.LogViewDataGrid1.TabIndex = 0
        Me.LogViewDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleLog})
        Me.LogViewDataGrid1.Tag = "Log"
        '
        'styleLog
        '
        Me.styleLog.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleLog.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleLog.DataGrid = Me.LogViewDataGrid1
        Me.styleLog.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleLog.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnLogfldLogID, Me.columnLogfldLogDateTime, Me.columnLogfldLogTypeID, Me.columnLogfldLogTypeDescription, Me.columnLogfldLogDescription, Me.columnLogEmployeeID, Me.columnLogEmployeeFirstName, Me.columnLogEmployeeLastName})
        Me.styleLog.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleLog.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleLog.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleLog.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleLog.LinkColor = System.Drawing.Color.Teal
        Me.styleLog.MappingName = "Log"
        Me.styleLog.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleLog.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        '
        'columnLogfldLogID
        '
        Me.columnLogfldLogID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnLogfldLogID.Format = ""
        Me.columnLogfldLogID.FormatInfo = Nothing
        Me.columnLogfldLogID.HeaderText = "ID"
        Me.columnLogfldLogID.MappingName = "fldLogID"
        Me.columnLogfldLogID.ReadOnly = True
        Me.columnLogfldLogID.Width = 64
        '
        'columnLogfldLogDateTime
        '
        Me.columnLogfldLogDateTime.HeaderText = "Date Time"
        Me.columnLogfldLogDateTime.MappingName = "fldLogDateTime"
        Me.columnLogfldLogDateTime.ReadOnly = True
        Me.columnLogfldLogDateTime.RedIfInPast = False
        Me.columnLogfldLogDateTime.ShowCheckBox = False
        Me.columnLogfldLogDateTime.Width = 136
        '
        'columnLogfldLogTypeID
        '
        Me.columnLogfldLogTypeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnLogfldLogTypeID.Format = ""
        Me.columnLogfldLogTypeID.FormatInfo = Nothing
        Me.columnLogfldLogTypeID.HeaderText = "Type"
        Me.columnLogfldLogTypeID.MappingName = "fldLogTypeID"
        Me.columnLogfldLogTypeID.ReadOnly = True
        Me.columnLogfldLogTypeID.Width = 48
        '
        'columnLogfldLogTypeDescription
        '
        Me.columnLogfldLogTypeDescription.Format = ""
        Me.columnLogfldLogTypeDescription.FormatInfo = Nothing
        Me.columnLogfldLogTypeDescription.HeaderText = "Type Description"
        Me.columnLogfldLogTypeDescription.MappingName = "fldLogTypeDescription"
        Me.columnLogfldLogTypeDescription.ReadOnly = True
        Me.columnLogfldLogTypeDescription.Width = 160
        '
        'columnLogfldLogDescription
        '
        Me.columnLogfldLogDescription.Format = ""
        Me.columnLogfldLogDescription.FormatInfo = Nothing
        Me.columnLogfldLogDescription.HeaderText = "Log Description"
        Me.columnLogfldLogDescription.MappingName = "fldLogDescription"
        Me.columnLogfldLogDescription.ReadOnly = True
        Me.columnLogfldLogDescription.Width = 800
        '
        'columnLogEmployeeID
        '
        Me.columnLogEmployeeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnLogEmployeeID.Format = ""
        Me.columnLogEmployeeID.FormatInfo = Nothing
        Me.columnLogEmployeeID.HeaderText = "Employee ID"
        Me.columnLogEmployeeID.MappingName = "EmployeeID"
        Me.columnLogEmployeeID.ReadOnly = True
        Me.columnLogEmployeeID.Width = 80
        '
        'columnLogEmployeeFirstName
        '
        Me.columnLogEmployeeFirstName.Format = ""
        Me.columnLogEmployeeFirstName.FormatInfo = Nothing
        Me.columnLogEmployeeFirstName.HeaderText = "First Name"
        Me.columnLogEmployeeFirstName.MappingName = "EmployeeFirstName"
        Me.columnLogEmployeeFirstName.ReadOnly = True
        Me.columnLogEmployeeFirstName.Width = 120
        '
        'columnLogEmployeeLastName
        '
        Me.columnLogEmployeeLastName.Format = ""
        Me.columnLogEmployeeLastName.FormatInfo = Nothing
        Me.columnLogEmployeeLastName.HeaderText = "Last Name"
        Me.columnLogEmployeeLastName.MappingName = "EmployeeLastName"
        Me.columnLogEmployeeLastName.ReadOnly = True
        Me.columnLogEmployeeLastName.Width = 200
        '
        'LogViewUserDataGrid
        '
        Me.Controls.Add(Me.LogViewDataGrid1)
        Me.Name = "LogViewUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        CType(Me.LogViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
