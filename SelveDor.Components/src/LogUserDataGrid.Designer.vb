Partial Public Class LogUserDataGrid
    Inherits System.Windows.Forms.UserControl

    Private LogDataGrid1 As SelveDor.Components.LogDataGrid
    Private styleLog As System.Windows.Forms.DataGridTableStyle
    Private columnLogfldLogID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnLogfldLogDateTime As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnLogfldLogTypeID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnLogfldLogTypeDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnLogfldLogDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnLogEmployeeID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnLogEmployeeFirstName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnLogEmployeeLastName As System.Windows.Forms.DataGridTextBoxColumn

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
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
        Me.LogDataGrid1 = New SelveDor.Components.LogDataGrid
        CType(Me.LogDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleLog = New System.Windows.Forms.DataGridTableStyle
        Me.columnLogfldLogID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnLogfldLogDateTime = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        Me.columnLogfldLogTypeID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnLogfldLogTypeDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnLogfldLogDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnLogEmployeeID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnLogEmployeeFirstName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnLogEmployeeLastName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.SuspendLayout()
        '
        'columnLogfldLogID
        '
        Me.columnLogfldLogID.HeaderText = "Log ID"
        Me.columnLogfldLogID.MappingName = "fldLogID"
        Me.columnLogfldLogID.ReadOnly = False
        Me.columnLogfldLogID.Width = 96
        Me.columnLogfldLogID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnLogfldLogDateTime
        '
        Me.columnLogfldLogDateTime.HeaderText = "Log Date Time"
        Me.columnLogfldLogDateTime.MappingName = "fldLogDateTime"
        Me.columnLogfldLogDateTime.ReadOnly = False
        Me.columnLogfldLogDateTime.Width = 136
        '
        'columnLogfldLogTypeID
        '
        Me.columnLogfldLogTypeID.HeaderText = "Log Type ID"
        Me.columnLogfldLogTypeID.MappingName = "fldLogTypeID"
        Me.columnLogfldLogTypeID.ReadOnly = False
        Me.columnLogfldLogTypeID.Width = 88
        Me.columnLogfldLogTypeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnLogfldLogTypeDescription
        '
        Me.columnLogfldLogTypeDescription.HeaderText = "Log Type Description"
        Me.columnLogfldLogTypeDescription.MappingName = "fldLogTypeDescription"
        Me.columnLogfldLogTypeDescription.ReadOnly = True
        Me.columnLogfldLogTypeDescription.Width = 400
        Me.columnLogfldLogTypeDescription.Format = " "
        Me.columnLogfldLogTypeDescription.FormatInfo = Nothing
        '
        'columnLogfldLogDescription
        '
        Me.columnLogfldLogDescription.HeaderText = "Log Description"
        Me.columnLogfldLogDescription.MappingName = "fldLogDescription"
        Me.columnLogfldLogDescription.ReadOnly = False
        Me.columnLogfldLogDescription.Width = 600
        Me.columnLogfldLogDescription.Format = " "
        Me.columnLogfldLogDescription.FormatInfo = Nothing
        '
        'columnLogEmployeeID
        '
        Me.columnLogEmployeeID.HeaderText = "Employee ID"
        Me.columnLogEmployeeID.MappingName = "EmployeeID"
        Me.columnLogEmployeeID.ReadOnly = False
        Me.columnLogEmployeeID.Width = 88
        Me.columnLogEmployeeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnLogEmployeeFirstName
        '
        Me.columnLogEmployeeFirstName.HeaderText = "Employee First Name"
        Me.columnLogEmployeeFirstName.MappingName = "EmployeeFirstName"
        Me.columnLogEmployeeFirstName.ReadOnly = True
        Me.columnLogEmployeeFirstName.Width = 400
        Me.columnLogEmployeeFirstName.Format = " "
        Me.columnLogEmployeeFirstName.FormatInfo = Nothing
        '
        'columnLogEmployeeLastName
        '
        Me.columnLogEmployeeLastName.HeaderText = "Employee Last Name"
        Me.columnLogEmployeeLastName.MappingName = "EmployeeLastName"
        Me.columnLogEmployeeLastName.ReadOnly = True
        Me.columnLogEmployeeLastName.Width = 400
        Me.columnLogEmployeeLastName.Format = " "
        Me.columnLogEmployeeLastName.FormatInfo = Nothing
        '
        'styleLog
        '
        Me.styleLog.DataGrid = Me.LogDataGrid1
        Me.styleLog.MappingName = "Log"
        Me.styleLog.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleLog.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleLog.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleLog.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleLog.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleLog.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleLog.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleLog.LinkColor = System.Drawing.Color.Teal
        Me.styleLog.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleLog.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleLog.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnLogfldLogID, Me.columnLogfldLogDateTime, Me.columnLogfldLogTypeID, Me.columnLogfldLogTypeDescription, Me.columnLogfldLogDescription, Me.columnLogEmployeeID, Me.columnLogEmployeeFirstName, Me.columnLogEmployeeLastName})
        '
        'LogDataGrid1
        '
        Me.LogDataGrid1.Visible = True
        Me.LogDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.LogDataGrid1.Name = "LogDataGrid1"
        Me.LogDataGrid1.Tag = "Log"
        Me.LogDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.LogDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.LogDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LogDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.LogDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LogDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.LogDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.LogDataGrid1.CreateTableStyles = False
        Me.LogDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LogDataGrid1.FillAtStartup = False
        Me.LogDataGrid1.FlatMode = True
        Me.LogDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.LogDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LogDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.LogDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.LogDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LogDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.LogDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.LogDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.LogDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.LogDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.LogDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.LogDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleLog})
        '
        'LogUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.LogDataGrid1})
        Me.Name = "LogUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.LogUserDataGrid_Load
        CType(Me.LogDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
