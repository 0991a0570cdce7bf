Partial Public Class ProductGroupUserDataGrid
	Inherits System.Windows.Forms.UserControl

	Private components As System.ComponentModel.IContainer = Nothing

	Private ProductGroupDataGrid1 As ProductGroupDataGrid
	Private styleProductGroup As System.Windows.Forms.DataGridTableStyle
	Private columnProductGroupProductGroupID As System.Windows.Forms.DataGridTextBoxColumn
	Private columnProductGroupProductGroupDescription As System.Windows.Forms.DataGridTextBoxColumn
	Private columnProductGroupProductGroupActive As System.Windows.Forms.DataGridBoolColumn

	'Releases all resources used.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Designer support
	Private Sub InitializeComponent()
		Me.ProductGroupDataGrid1 = New SelveDor.Components.ProductGroupDataGrid
		CType(Me.ProductGroupDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.styleProductGroup = New System.Windows.Forms.DataGridTableStyle
		Me.columnProductGroupProductGroupID = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnProductGroupProductGroupDescription = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnProductGroupProductGroupActive = New System.Windows.Forms.DataGridBoolColumn
		Me.SuspendLayout()
		'
		'columnProductGroupProductGroupID
		'
		Me.columnProductGroupProductGroupID.HeaderText = "ID"
		Me.columnProductGroupProductGroupID.MappingName = "ProductGroupID"
		Me.columnProductGroupProductGroupID.ReadOnly = False
		Me.columnProductGroupProductGroupID.Width = 40
		Me.columnProductGroupProductGroupID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		'
		'columnProductGroupProductGroupDescription
		'
		Me.columnProductGroupProductGroupDescription.HeaderText = "Description"
		Me.columnProductGroupProductGroupDescription.MappingName = "ProductGroupDescription"
		Me.columnProductGroupProductGroupDescription.ReadOnly = False
		Me.columnProductGroupProductGroupDescription.Width = 600
		Me.columnProductGroupProductGroupDescription.Format = " "
		Me.columnProductGroupProductGroupDescription.FormatInfo = Nothing
		'
		'columnProductGroupProductGroupActive
		'
		Me.columnProductGroupProductGroupActive.HeaderText = "Active"
		Me.columnProductGroupProductGroupActive.MappingName = "ProductGroupActive"
		Me.columnProductGroupProductGroupActive.ReadOnly = False
		Me.columnProductGroupProductGroupActive.Width = 48
		Me.columnProductGroupProductGroupActive.FalseValue = CType(False, Object)
		Me.columnProductGroupProductGroupActive.TrueValue = CType(True, Object)
		'
		'styleProductGroup
		'
		Me.styleProductGroup.DataGrid = Me.ProductGroupDataGrid1
		Me.styleProductGroup.MappingName = "ProductGroup"
		Me.styleProductGroup.AlternatingBackColor = System.Drawing.Color.Lavender
		Me.styleProductGroup.BackColor = System.Drawing.Color.WhiteSmoke
		Me.styleProductGroup.ForeColor = System.Drawing.Color.MidnightBlue
		Me.styleProductGroup.GridLineColor = System.Drawing.Color.DarkGray
		Me.styleProductGroup.HeaderBackColor = System.Drawing.Color.MidnightBlue
		Me.styleProductGroup.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
		Me.styleProductGroup.HeaderForeColor = System.Drawing.Color.WhiteSmoke
		Me.styleProductGroup.LinkColor = System.Drawing.Color.Teal
		Me.styleProductGroup.SelectionBackColor = System.Drawing.Color.CadetBlue
		Me.styleProductGroup.SelectionForeColor = System.Drawing.Color.WhiteSmoke
		Me.styleProductGroup.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnProductGroupProductGroupID, Me.columnProductGroupProductGroupDescription, Me.columnProductGroupProductGroupActive})
		'
		'ProductGroupDataGrid1
		'
		Me.ProductGroupDataGrid1.Visible = True
		Me.ProductGroupDataGrid1.Location = New System.Drawing.Point(0, 0)
		Me.ProductGroupDataGrid1.Name = "ProductGroupDataGrid1"
		Me.ProductGroupDataGrid1.Tag = "ProductGroup"
		Me.ProductGroupDataGrid1.Size = New System.Drawing.Size(512, 324)
		Me.ProductGroupDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
		Me.ProductGroupDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
		Me.ProductGroupDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
		Me.ProductGroupDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.ProductGroupDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
		Me.ProductGroupDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
		Me.ProductGroupDataGrid1.CreateTableStyles = False
		Me.ProductGroupDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ProductGroupDataGrid1.FillAtStartup = False
		Me.ProductGroupDataGrid1.FlatMode = True
		Me.ProductGroupDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
		Me.ProductGroupDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
		Me.ProductGroupDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
		Me.ProductGroupDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
		Me.ProductGroupDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
		Me.ProductGroupDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
		Me.ProductGroupDataGrid1.LinkColor = System.Drawing.Color.Teal
		Me.ProductGroupDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
		Me.ProductGroupDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
		Me.ProductGroupDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
		Me.ProductGroupDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
		Me.ProductGroupDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleProductGroup})
		'
		'ProductGroupUserDataGrid
		'
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ProductGroupDataGrid1})
		Me.Name = "ProductGroupUserDataGrid"
		Me.Size = New System.Drawing.Size(512, 324)
		AddHandler Me.Load, AddressOf Me.ProductGroupUserDataGrid_Load
		CType(Me.ProductGroupDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
