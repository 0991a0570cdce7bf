Option Strict On
Option Explicit On
Partial Class dgProductPackagingUserDataGrid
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

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.
  'Do not modify it using the code editor.
  Private Sub InitializeComponent()
    Me.ProductPackagingDataGrid1 = New Global.SelveDor.Components.ProductPackagingDataGrid
    CType(Me.ProductPackagingDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.styleProductPackaging = New System.Windows.Forms.DataGridTableStyle
    Me.columnProductPackagingProductPackagingID = New System.Windows.Forms.DataGridTextBoxColumn
    Me.columnProductPackagingProductPackaging = New System.Windows.Forms.DataGridTextBoxColumn
    Me.SuspendLayout()
    '
    'columnProductPackagingProductPackagingID
    '
    Me.columnProductPackagingProductPackagingID.HeaderText = ""
    Me.columnProductPackagingProductPackagingID.MappingName = "ProductPackagingID"
    Me.columnProductPackagingProductPackagingID.ReadOnly = False
    Me.columnProductPackagingProductPackagingID.Width = 0
    Me.columnProductPackagingProductPackagingID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
    '
    'columnProductPackagingProductPackaging
    '
    Me.columnProductPackagingProductPackaging.HeaderText = "Product Packaging"
    Me.columnProductPackagingProductPackaging.MappingName = "ProductPackaging"
    Me.columnProductPackagingProductPackaging.ReadOnly = False
    Me.columnProductPackagingProductPackaging.Width = 150
    Me.columnProductPackagingProductPackaging.Format = " "
    Me.columnProductPackagingProductPackaging.FormatInfo = Nothing
    '
    'styleProductPackaging
    '
    Me.styleProductPackaging.DataGrid = Me.ProductPackagingDataGrid1
    Me.styleProductPackaging.MappingName = "ProductPackaging"
    Me.styleProductPackaging.AlternatingBackColor = System.Drawing.Color.Lavender
    Me.styleProductPackaging.BackColor = System.Drawing.Color.WhiteSmoke
    Me.styleProductPackaging.ForeColor = System.Drawing.Color.MidnightBlue
    Me.styleProductPackaging.GridLineColor = System.Drawing.Color.DarkGray
    Me.styleProductPackaging.HeaderBackColor = System.Drawing.Color.MidnightBlue
    Me.styleProductPackaging.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
    Me.styleProductPackaging.HeaderForeColor = System.Drawing.Color.WhiteSmoke
    Me.styleProductPackaging.LinkColor = System.Drawing.Color.Teal
    Me.styleProductPackaging.SelectionBackColor = System.Drawing.Color.CadetBlue
    Me.styleProductPackaging.SelectionForeColor = System.Drawing.Color.WhiteSmoke
    Me.styleProductPackaging.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnProductPackagingProductPackagingID, Me.columnProductPackagingProductPackaging})
    '
    'ProductPackagingDataGrid1
    '
    Me.ProductPackagingDataGrid1.Visible = True
    Me.ProductPackagingDataGrid1.Location = New System.Drawing.Point(0, 0)
    Me.ProductPackagingDataGrid1.Name = "ProductPackagingDataGrid1"
    Me.ProductPackagingDataGrid1.Tag = "ProductPackaging"
    Me.ProductPackagingDataGrid1.Size = New System.Drawing.Size(512, 324)
    Me.ProductPackagingDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
    Me.ProductPackagingDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
    Me.ProductPackagingDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
    Me.ProductPackagingDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.ProductPackagingDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
    Me.ProductPackagingDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
    Me.ProductPackagingDataGrid1.CreateTableStyles = False
    Me.ProductPackagingDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ProductPackagingDataGrid1.FillAtStartup = False
    Me.ProductPackagingDataGrid1.FlatMode = True
    Me.ProductPackagingDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
    Me.ProductPackagingDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
    Me.ProductPackagingDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
    Me.ProductPackagingDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
    Me.ProductPackagingDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
    Me.ProductPackagingDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
    Me.ProductPackagingDataGrid1.LinkColor = System.Drawing.Color.Teal
    Me.ProductPackagingDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
    Me.ProductPackagingDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
    Me.ProductPackagingDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
    Me.ProductPackagingDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
    Me.ProductPackagingDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleProductPackaging})
    '
    'dgProductPackagingUserDataGrid
    '
    Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ProductPackagingDataGrid1})
    Me.Name = "dgProductPackagingUserDataGrid"
    Me.Size = New System.Drawing.Size(512, 324)
    AddHandler Me.Load, AddressOf dgProductPackagingUserDataGrid_Load
    CType(Me.ProductPackagingDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
  End Sub

  Private ProductPackagingDataGrid1 As Global.SelveDor.Components.ProductPackagingDataGrid
  Private styleProductPackaging As System.Windows.Forms.DataGridTableStyle
  Private columnProductPackagingProductPackagingID As System.Windows.Forms.DataGridTextBoxColumn
  Private columnProductPackagingProductPackaging As System.Windows.Forms.DataGridTextBoxColumn

End Class
