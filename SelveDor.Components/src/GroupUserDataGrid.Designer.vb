Option Strict Off
Option Explicit On

Partial Public Class GroupUserDataGrid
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
	Private GroupDataGrid1 As GroupDataGrid
	Private styleGroup As System.Windows.Forms.DataGridTableStyle
	Private columnGroupGroupID As System.Windows.Forms.DataGridTextBoxColumn
	Private columnGroupGroupName As System.Windows.Forms.DataGridTextBoxColumn
	Private columnGroupGroupActive As System.Windows.Forms.DataGridBoolColumn

	Private Sub InitializeComponent()
		Me.GroupDataGrid1 = New GroupDataGrid
		CType(Me.GroupDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.styleGroup = New System.Windows.Forms.DataGridTableStyle
		Me.columnGroupGroupID = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnGroupGroupName = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnGroupGroupActive = New System.Windows.Forms.DataGridBoolColumn
		Me.SuspendLayout()
		'
		'columnGroupGroupID
		'
		Me.columnGroupGroupID.HeaderText = "ID"
		Me.columnGroupGroupID.MappingName = "GroupID"
		Me.columnGroupGroupID.ReadOnly = False
		Me.columnGroupGroupID.Width = 40
		Me.columnGroupGroupID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		'
		'columnGroupGroupName
		'
		Me.columnGroupGroupName.HeaderText = "Name"
		Me.columnGroupGroupName.MappingName = "GroupName"
		Me.columnGroupGroupName.ReadOnly = False
		Me.columnGroupGroupName.Width = 600
		Me.columnGroupGroupName.Format = " "
		Me.columnGroupGroupName.FormatInfo = Nothing
		'
		'columnGroupGroupActive
		'
		Me.columnGroupGroupActive.HeaderText = "Active"
		Me.columnGroupGroupActive.MappingName = "GroupActive"
		Me.columnGroupGroupActive.ReadOnly = False
		Me.columnGroupGroupActive.Width = 48
		Me.columnGroupGroupActive.FalseValue = False
		Me.columnGroupGroupActive.TrueValue = True
		'
		'styleGroup
		'
		Me.styleGroup.DataGrid = Me.GroupDataGrid1
		Me.styleGroup.MappingName = "Group"
		Me.styleGroup.AlternatingBackColor = System.Drawing.Color.Lavender
		Me.styleGroup.BackColor = System.Drawing.Color.WhiteSmoke
		Me.styleGroup.ForeColor = System.Drawing.Color.MidnightBlue
		Me.styleGroup.GridLineColor = System.Drawing.Color.DarkGray
		Me.styleGroup.HeaderBackColor = System.Drawing.Color.MidnightBlue
		Me.styleGroup.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
		Me.styleGroup.HeaderForeColor = System.Drawing.Color.WhiteSmoke
		Me.styleGroup.LinkColor = System.Drawing.Color.Teal
		Me.styleGroup.SelectionBackColor = System.Drawing.Color.CadetBlue
		Me.styleGroup.SelectionForeColor = System.Drawing.Color.WhiteSmoke
		Me.styleGroup.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnGroupGroupID, Me.columnGroupGroupName, Me.columnGroupGroupActive})
		'
		'GroupDataGrid1
		'
		Me.GroupDataGrid1.Visible = True
		Me.GroupDataGrid1.Location = New System.Drawing.Point(0, 0)
		Me.GroupDataGrid1.Name = "GroupDataGrid1"
		Me.GroupDataGrid1.Tag = "Group"
		Me.GroupDataGrid1.Size = New System.Drawing.Size(512, 324)
		Me.GroupDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
		Me.GroupDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
		Me.GroupDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
		Me.GroupDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.GroupDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
		Me.GroupDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
		Me.GroupDataGrid1.CreateTableStyles = False
		Me.GroupDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.GroupDataGrid1.FillAtStartup = False
		Me.GroupDataGrid1.FlatMode = True
		Me.GroupDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
		Me.GroupDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
		Me.GroupDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
		Me.GroupDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
		Me.GroupDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
		Me.GroupDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
		Me.GroupDataGrid1.LinkColor = System.Drawing.Color.Teal
		Me.GroupDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
		Me.GroupDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
		Me.GroupDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
		Me.GroupDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
		Me.GroupDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleGroup})
		'
		'GroupUserDataGrid
		'
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupDataGrid1})
		Me.Name = "GroupUserDataGrid"
		Me.Size = New System.Drawing.Size(512, 324)
		AddHandler Me.Load, AddressOf Me.GroupUserDataGrid_Load
		CType(Me.GroupDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
