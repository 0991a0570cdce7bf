Partial Class ConfigUserDataGrid
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Designer Generated Code"
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    Private Sub InitializeComponent()
        Me.ConfigDataGrid1 = New SelveDor.Components.ConfigDataGrid
        Me.styleConfig = New System.Windows.Forms.DataGridTableStyle
        Me.columnConfigfldConfigKey = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnConfigfldConfigValue = New System.Windows.Forms.DataGridTextBoxColumn
        CType(Me.ConfigDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ConfigDataGrid1
        '
        Me.ConfigDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.ConfigDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ConfigDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.ConfigDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ConfigDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.ConfigDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.ConfigDataGrid1.CreateTableStyles = False
        Me.ConfigDataGrid1.DataMember = ""
        Me.ConfigDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConfigDataGrid1.FillAtStartup = False
        Me.ConfigDataGrid1.FlatMode = True
        Me.ConfigDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ConfigDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ConfigDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.ConfigDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.ConfigDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ConfigDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.ConfigDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.ConfigDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.ConfigDataGrid1.Name = "ConfigDataGrid1"
        Me.ConfigDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.ConfigDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.ConfigDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.ConfigDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.ConfigDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.ConfigDataGrid1.TabIndex = 0
        Me.ConfigDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleConfig})
        Me.ConfigDataGrid1.Tag = "Config"
        '
        'styleConfig
        '
        Me.styleConfig.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleConfig.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleConfig.DataGrid = Me.ConfigDataGrid1
        Me.styleConfig.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleConfig.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnConfigfldConfigKey, Me.columnConfigfldConfigValue})
        Me.styleConfig.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleConfig.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleConfig.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleConfig.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleConfig.LinkColor = System.Drawing.Color.Teal
        Me.styleConfig.MappingName = "Config"
        Me.styleConfig.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleConfig.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        '
        'columnConfigfldConfigKey
        '
        Me.columnConfigfldConfigKey.Format = ""
        Me.columnConfigfldConfigKey.FormatInfo = Nothing
        Me.columnConfigfldConfigKey.HeaderText = "Key"
        Me.columnConfigfldConfigKey.MappingName = "fldConfigKey"
        Me.columnConfigfldConfigKey.Width = 240
        '
        'columnConfigfldConfigValue
        '
        Me.columnConfigfldConfigValue.Format = ""
        Me.columnConfigfldConfigValue.FormatInfo = Nothing
        Me.columnConfigfldConfigValue.HeaderText = "Value"
        Me.columnConfigfldConfigValue.MappingName = "fldConfigValue"
        Me.columnConfigfldConfigValue.Width = 400
        '
        'ConfigUserDataGrid
        '
        Me.Controls.Add(Me.ConfigDataGrid1)
        Me.Name = "ConfigUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        CType(Me.ConfigDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

#Region "Variable Declarations"
    Private ConfigDataGrid1 As SelveDor.Components.ConfigDataGrid
    Private styleConfig As System.Windows.Forms.DataGridTableStyle
    Private columnConfigfldConfigKey As System.Windows.Forms.DataGridTextBoxColumn
    Private columnConfigfldConfigValue As System.Windows.Forms.DataGridTextBoxColumn
#End Region

End Class
