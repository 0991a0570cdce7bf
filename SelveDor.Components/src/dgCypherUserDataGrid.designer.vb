Partial Class dgCypherUserDataGrid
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

    Private CypherDataGrid1 As SelveDor.Components.CypherDataGrid
    Private styleCypher As System.Windows.Forms.DataGridTableStyle
    Private columnCypherCyhperType As System.Windows.Forms.DataGridTextBoxColumn

    Private Sub InitializeComponent()
        Me.CypherDataGrid1 = New SelveDor.Components.CypherDataGrid
        CType(Me.CypherDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleCypher = New System.Windows.Forms.DataGridTableStyle
        Me.columnCypherCyhperType = New System.Windows.Forms.DataGridTextBoxColumn
        Me.SuspendLayout()
        '
        'columnCypherCyhperType
        '
        Me.columnCypherCyhperType.HeaderText = "Cyhper Type"
        Me.columnCypherCyhperType.MappingName = "CyhperType"
        Me.columnCypherCyhperType.ReadOnly = False
        Me.columnCypherCyhperType.Width = 160
        Me.columnCypherCyhperType.Format = " "
        Me.columnCypherCyhperType.FormatInfo = Nothing
        '
        'styleCypher
        '
        Me.styleCypher.DataGrid = Me.CypherDataGrid1
        Me.styleCypher.MappingName = "Cypher"
        Me.styleCypher.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleCypher.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleCypher.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleCypher.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleCypher.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleCypher.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleCypher.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleCypher.LinkColor = System.Drawing.Color.Teal
        Me.styleCypher.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleCypher.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleCypher.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnCypherCyhperType})
        '
        'CypherDataGrid1
        '
        Me.CypherDataGrid1.Visible = True
        Me.CypherDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.CypherDataGrid1.Name = "CypherDataGrid1"
        Me.CypherDataGrid1.Tag = "Cypher"
        Me.CypherDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.CypherDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.CypherDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CypherDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.CypherDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CypherDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.CypherDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.CypherDataGrid1.CreateTableStyles = False
        Me.CypherDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CypherDataGrid1.FillAtStartup = False
        Me.CypherDataGrid1.FlatMode = True
        Me.CypherDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.CypherDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.CypherDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.CypherDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.CypherDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CypherDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.CypherDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.CypherDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.CypherDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.CypherDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.CypherDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.CypherDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleCypher})
        '
        'dgCypherUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CypherDataGrid1})
        Me.Name = "dgCypherUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf CypherUserDataGrid_Load
        CType(Me.CypherDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
