Partial Class ProductAreaUserDataGrid
    Inherits System.Windows.Forms.UserControl

    Private ProductAreaDataGrid1 As ProductAreaDataGrid
    Private styleProductArea As System.Windows.Forms.DataGridTableStyle
    Private columnProductAreaProductAreaID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductAreaProductAreaDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductAreaProductAreaActive As System.Windows.Forms.DataGridBoolColumn

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Component Designer generated code"
    Private components As System.ComponentModel.IContainer = Nothing

    'Required by the Windows Form Designer
    'Do not modify the following code with the code editor.
    Private Sub InitializeComponent()
        Me.ProductAreaDataGrid1 = New ProductAreaDataGrid
        CType(Me.ProductAreaDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleProductArea = New System.Windows.Forms.DataGridTableStyle
        Me.columnProductAreaProductAreaID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductAreaProductAreaDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductAreaProductAreaActive = New System.Windows.Forms.DataGridBoolColumn
        Me.SuspendLayout()
        '
        'columnProductAreaProductAreaID
        '
        Me.columnProductAreaProductAreaID.HeaderText = "Product Area ID"
        Me.columnProductAreaProductAreaID.MappingName = "ProductAreaID"
        Me.columnProductAreaProductAreaID.ReadOnly = False
        Me.columnProductAreaProductAreaID.Width = 120
        Me.columnProductAreaProductAreaID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnProductAreaProductAreaDescription
        '
        Me.columnProductAreaProductAreaDescription.HeaderText = "Product Area Description"
        Me.columnProductAreaProductAreaDescription.MappingName = "ProductAreaDescription"
        Me.columnProductAreaProductAreaDescription.ReadOnly = False
        Me.columnProductAreaProductAreaDescription.Width = 400
        Me.columnProductAreaProductAreaDescription.Format = " "
        Me.columnProductAreaProductAreaDescription.FormatInfo = Nothing
        '
        'columnProductAreaProductAreaActive
        '
        Me.columnProductAreaProductAreaActive.HeaderText = "Product Area Active"
        Me.columnProductAreaProductAreaActive.MappingName = "ProductAreaActive"
        Me.columnProductAreaProductAreaActive.ReadOnly = False
        Me.columnProductAreaProductAreaActive.Width = 152
        Me.columnProductAreaProductAreaActive.FalseValue = False
        Me.columnProductAreaProductAreaActive.TrueValue = True
        '
        'styleProductArea
        '
        Me.styleProductArea.DataGrid = CType(Me.ProductAreaDataGrid1, System.Windows.Forms.DataGrid)
        Me.styleProductArea.MappingName = "ProductArea"
        Me.styleProductArea.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleProductArea.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleProductArea.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleProductArea.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleProductArea.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleProductArea.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleProductArea.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleProductArea.LinkColor = System.Drawing.Color.Teal
        Me.styleProductArea.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleProductArea.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleProductArea.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnProductAreaProductAreaID, Me.columnProductAreaProductAreaDescription, Me.columnProductAreaProductAreaActive})
        '
        'ProductAreaDataGrid1
        '
        Me.ProductAreaDataGrid1.Visible = True
        Me.ProductAreaDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.ProductAreaDataGrid1.Name = "ProductAreaDataGrid1"
        Me.ProductAreaDataGrid1.Tag = "ProductArea"
        Me.ProductAreaDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.ProductAreaDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.ProductAreaDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ProductAreaDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.ProductAreaDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ProductAreaDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.ProductAreaDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductAreaDataGrid1.CreateTableStyles = False
        Me.ProductAreaDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProductAreaDataGrid1.FillAtStartup = False
        Me.ProductAreaDataGrid1.FlatMode = True
        Me.ProductAreaDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ProductAreaDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductAreaDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.ProductAreaDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.ProductAreaDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ProductAreaDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.ProductAreaDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.ProductAreaDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.ProductAreaDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductAreaDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.ProductAreaDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.ProductAreaDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleProductArea})
        '
        'ProductAreaUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ProductAreaDataGrid1})
        Me.Name = "ProductAreaUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.ProductAreaUserDataGrid_Load
        CType(Me.ProductAreaDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
