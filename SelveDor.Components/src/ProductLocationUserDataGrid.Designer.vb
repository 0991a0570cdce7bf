Partial Class ProductLocationUserDataGrid
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer = Nothing

    Private ProductLocationDataGrid1 As ProductLocationDataGrid
    Private styleProductLocation As System.Windows.Forms.DataGridTableStyle
    Private columnProductLocationProductLocationID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductLocationProductLocationDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductLocationProductLocationActive As System.Windows.Forms.DataGridBoolColumn

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer. 
    ' Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.ProductLocationDataGrid1 = New Components.ProductLocationDataGrid
        CType(Me.ProductLocationDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleProductLocation = New System.Windows.Forms.DataGridTableStyle
        Me.columnProductLocationProductLocationID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductLocationProductLocationDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductLocationProductLocationActive = New System.Windows.Forms.DataGridBoolColumn
        Me.SuspendLayout()
        '
        'columnProductLocationProductLocationID
        '
        Me.columnProductLocationProductLocationID.HeaderText = "ID"
        Me.columnProductLocationProductLocationID.MappingName = "ProductLocationID"
        Me.columnProductLocationProductLocationID.ReadOnly = False
        Me.columnProductLocationProductLocationID.Width = 40
        Me.columnProductLocationProductLocationID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnProductLocationProductLocationDescription
        '
        Me.columnProductLocationProductLocationDescription.HeaderText = "Description"
        Me.columnProductLocationProductLocationDescription.MappingName = "ProductLocationDescription"
        Me.columnProductLocationProductLocationDescription.ReadOnly = False
        Me.columnProductLocationProductLocationDescription.Width = 600
        Me.columnProductLocationProductLocationDescription.Format = " "
        Me.columnProductLocationProductLocationDescription.FormatInfo = Nothing
        '
        'columnProductLocationProductLocationActive
        '
        Me.columnProductLocationProductLocationActive.HeaderText = "Active"
        Me.columnProductLocationProductLocationActive.MappingName = "ProductLocationActive"
        Me.columnProductLocationProductLocationActive.ReadOnly = False
        Me.columnProductLocationProductLocationActive.Width = 48
        Me.columnProductLocationProductLocationActive.FalseValue = False
        Me.columnProductLocationProductLocationActive.TrueValue = True
        '
        'styleProductLocation
        '
        Me.styleProductLocation.DataGrid = Me.ProductLocationDataGrid1
        Me.styleProductLocation.MappingName = "ProductLocation"
        Me.styleProductLocation.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleProductLocation.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleProductLocation.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleProductLocation.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleProductLocation.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleProductLocation.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleProductLocation.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleProductLocation.LinkColor = System.Drawing.Color.Teal
        Me.styleProductLocation.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleProductLocation.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleProductLocation.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnProductLocationProductLocationID, Me.columnProductLocationProductLocationDescription, Me.columnProductLocationProductLocationActive})
        '
        'ProductLocationDataGrid1
        '
        Me.ProductLocationDataGrid1.Visible = True
        Me.ProductLocationDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.ProductLocationDataGrid1.Name = "ProductLocationDataGrid1"
        Me.ProductLocationDataGrid1.Tag = "ProductLocation"
        Me.ProductLocationDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.ProductLocationDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.ProductLocationDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ProductLocationDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.ProductLocationDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ProductLocationDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.ProductLocationDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductLocationDataGrid1.CreateTableStyles = False
        Me.ProductLocationDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProductLocationDataGrid1.FillAtStartup = False
        Me.ProductLocationDataGrid1.FlatMode = True
        Me.ProductLocationDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ProductLocationDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductLocationDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.ProductLocationDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.ProductLocationDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ProductLocationDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.ProductLocationDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.ProductLocationDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.ProductLocationDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductLocationDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.ProductLocationDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.ProductLocationDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleProductLocation})
        '
        'ProductLocationUserDataGrid
        '
        Me.Controls.Add(Me.ProductLocationDataGrid1)
        Me.Name = "ProductLocationUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, New System.EventHandler(AddressOf Me.ProductLocationUserDataGrid_Load)
        CType(Me.ProductLocationDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
