Partial Public Class LogTypeUserDataGrid
    Inherits System.Windows.Forms.UserControl

    Private LogTypeDataGrid1 As SelveDor.Components.LogTypeDataGrid
    Private styleLogType As System.Windows.Forms.DataGridTableStyle
    Private columnLogTypefldLogTypeID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnLogTypefldLogTypeDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnLogTypefldLogTypeActive As System.Windows.Forms.DataGridBoolColumn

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
        Me.LogTypeDataGrid1 = New SelveDor.Components.LogTypeDataGrid
        CType(Me.LogTypeDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleLogType = New System.Windows.Forms.DataGridTableStyle
        Me.columnLogTypefldLogTypeID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnLogTypefldLogTypeDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnLogTypefldLogTypeActive = New System.Windows.Forms.DataGridBoolColumn
        Me.SuspendLayout()
        '
        'columnLogTypefldLogTypeID
        '
        Me.columnLogTypefldLogTypeID.HeaderText = "Log Type ID"
        Me.columnLogTypefldLogTypeID.MappingName = "fldLogTypeID"
        Me.columnLogTypefldLogTypeID.ReadOnly = False
        Me.columnLogTypefldLogTypeID.Width = 88
        Me.columnLogTypefldLogTypeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnLogTypefldLogTypeDescription
        '
        Me.columnLogTypefldLogTypeDescription.HeaderText = "Log Type Description"
        Me.columnLogTypefldLogTypeDescription.MappingName = "fldLogTypeDescription"
        Me.columnLogTypefldLogTypeDescription.ReadOnly = False
        Me.columnLogTypefldLogTypeDescription.Width = 400
        Me.columnLogTypefldLogTypeDescription.Format = " "
        Me.columnLogTypefldLogTypeDescription.FormatInfo = Nothing
        '
        'columnLogTypefldLogTypeActive
        '
        Me.columnLogTypefldLogTypeActive.HeaderText = "Log Type Active"
        Me.columnLogTypefldLogTypeActive.MappingName = "fldLogTypeActive"
        Me.columnLogTypefldLogTypeActive.ReadOnly = False
        Me.columnLogTypefldLogTypeActive.Width = 120
        Me.columnLogTypefldLogTypeActive.FalseValue = False
        Me.columnLogTypefldLogTypeActive.TrueValue = True
        '
        'styleLogType
        '
        Me.styleLogType.DataGrid = Me.LogTypeDataGrid1
        Me.styleLogType.MappingName = "LogType"
        Me.styleLogType.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleLogType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleLogType.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleLogType.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleLogType.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleLogType.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleLogType.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleLogType.LinkColor = System.Drawing.Color.Teal
        Me.styleLogType.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleLogType.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleLogType.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnLogTypefldLogTypeID, Me.columnLogTypefldLogTypeDescription, Me.columnLogTypefldLogTypeActive})
        '
        'LogTypeDataGrid1
        '
        Me.LogTypeDataGrid1.Visible = True
        Me.LogTypeDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.LogTypeDataGrid1.Name = "LogTypeDataGrid1"
        Me.LogTypeDataGrid1.Tag = "LogType"
        Me.LogTypeDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.LogTypeDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.LogTypeDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LogTypeDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.LogTypeDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LogTypeDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.LogTypeDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.LogTypeDataGrid1.CreateTableStyles = False
        Me.LogTypeDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LogTypeDataGrid1.FillAtStartup = False
        Me.LogTypeDataGrid1.FlatMode = True
        Me.LogTypeDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.LogTypeDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LogTypeDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.LogTypeDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.LogTypeDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LogTypeDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.LogTypeDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.LogTypeDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.LogTypeDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.LogTypeDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.LogTypeDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.LogTypeDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleLogType})
        '
        'LogTypeUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.LogTypeDataGrid1})
        Me.Name = "LogTypeUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.LogTypeUserDataGrid_Load
        CType(Me.LogTypeDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
