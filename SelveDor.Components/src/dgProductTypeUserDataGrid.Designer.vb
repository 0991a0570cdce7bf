Partial Class dgProductTypeUserDataGrid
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
    Private ProductTypeDataGrid1 As SelveDor.Components.ProductTypeDataGrid
    Private styleProductType As System.Windows.Forms.DataGridTableStyle
    Private columnProductTypeProductTypeID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductTypeProductType As System.Windows.Forms.DataGridTextBoxColumn
    Private Sub InitializeComponent()
        Me.ProductTypeDataGrid1 = New SelveDor.Components.ProductTypeDataGrid
        CType(Me.ProductTypeDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleProductType = New System.Windows.Forms.DataGridTableStyle
        Me.columnProductTypeProductTypeID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductTypeProductType = New System.Windows.Forms.DataGridTextBoxColumn
        Me.SuspendLayout()
        '
        'columnProductTypeProductTypeID
        '
        Me.columnProductTypeProductTypeID.HeaderText = ""
        Me.columnProductTypeProductTypeID.MappingName = "ProductTypeID"
        Me.columnProductTypeProductTypeID.ReadOnly = False
        Me.columnProductTypeProductTypeID.Width = 0
        Me.columnProductTypeProductTypeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnProductTypeProductType
        '
        Me.columnProductTypeProductType.HeaderText = "Product Type"
        Me.columnProductTypeProductType.MappingName = "ProductType"
        Me.columnProductTypeProductType.ReadOnly = False
        Me.columnProductTypeProductType.Width = 120
        Me.columnProductTypeProductType.Format = " "
        Me.columnProductTypeProductType.FormatInfo = Nothing
        '
        'styleProductType
        '
        Me.styleProductType.DataGrid = Me.ProductTypeDataGrid1
        Me.styleProductType.MappingName = "ProductType"
        Me.styleProductType.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleProductType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleProductType.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleProductType.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleProductType.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleProductType.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleProductType.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleProductType.LinkColor = System.Drawing.Color.Teal
        Me.styleProductType.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleProductType.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleProductType.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnProductTypeProductTypeID, Me.columnProductTypeProductType})
        '
        'ProductTypeDataGrid1
        '
        Me.ProductTypeDataGrid1.Visible = True
        Me.ProductTypeDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.ProductTypeDataGrid1.Name = "ProductTypeDataGrid1"
        Me.ProductTypeDataGrid1.Tag = "ProductType"
        Me.ProductTypeDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.ProductTypeDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.ProductTypeDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ProductTypeDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.ProductTypeDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ProductTypeDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.ProductTypeDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductTypeDataGrid1.CreateTableStyles = False
        Me.ProductTypeDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProductTypeDataGrid1.FillAtStartup = False
        Me.ProductTypeDataGrid1.FlatMode = True
        Me.ProductTypeDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ProductTypeDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductTypeDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.ProductTypeDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.ProductTypeDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ProductTypeDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.ProductTypeDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.ProductTypeDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.ProductTypeDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductTypeDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.ProductTypeDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.ProductTypeDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleProductType})
        '
        'dgProductTypeUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ProductTypeDataGrid1})
        Me.Name = "dgProductTypeUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.dgProductTypeUserDataGrid_Load
        CType(Me.ProductTypeDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
