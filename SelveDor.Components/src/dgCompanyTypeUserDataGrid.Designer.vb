Imports Deklarit.Components
Partial Class dgCompanyTypeUserDataGrid
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If (Not (components) Is Nothing) Then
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
        Me.CompanyTypeDataGrid1 = New CompanyTypeDataGrid
        CType(Me.CompanyTypeDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleCompanyType = New System.Windows.Forms.DataGridTableStyle
        Me.columnCompanyTypeCompanyTypeID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyTypeCompanyTypeDesc = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCompanyTypeCompanyTypeInactive = New System.Windows.Forms.DataGridBoolColumn
        Me.SuspendLayout()
        '
        'columnCompanyTypeCompanyTypeID
        '
        Me.columnCompanyTypeCompanyTypeID.HeaderText = "Type ID"
        Me.columnCompanyTypeCompanyTypeID.MappingName = "CompanyTypeID"
        Me.columnCompanyTypeCompanyTypeID.ReadOnly = False
        Me.columnCompanyTypeCompanyTypeID.Width = 80
        Me.columnCompanyTypeCompanyTypeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCompanyTypeCompanyTypeDesc
        '
        Me.columnCompanyTypeCompanyTypeDesc.HeaderText = "Type Desc"
        Me.columnCompanyTypeCompanyTypeDesc.MappingName = "CompanyTypeDesc"
        Me.columnCompanyTypeCompanyTypeDesc.ReadOnly = False
        Me.columnCompanyTypeCompanyTypeDesc.Width = 200
        Me.columnCompanyTypeCompanyTypeDesc.Format = " "
        Me.columnCompanyTypeCompanyTypeDesc.FormatInfo = Nothing
        '
        'columnCompanyTypeCompanyTypeInactive
        '
        Me.columnCompanyTypeCompanyTypeInactive.HeaderText = "Inactive"
        Me.columnCompanyTypeCompanyTypeInactive.MappingName = "CompanyTypeInactive"
        Me.columnCompanyTypeCompanyTypeInactive.ReadOnly = False
        Me.columnCompanyTypeCompanyTypeInactive.Width = 80
        Me.columnCompanyTypeCompanyTypeInactive.FalseValue = False
        Me.columnCompanyTypeCompanyTypeInactive.TrueValue = True
        '
        'styleCompanyType
        '
        Me.styleCompanyType.DataGrid = Me.CompanyTypeDataGrid1
        Me.styleCompanyType.MappingName = "CompanyType"
        Me.styleCompanyType.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleCompanyType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleCompanyType.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleCompanyType.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleCompanyType.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleCompanyType.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleCompanyType.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleCompanyType.LinkColor = System.Drawing.Color.Teal
        Me.styleCompanyType.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleCompanyType.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleCompanyType.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnCompanyTypeCompanyTypeID, Me.columnCompanyTypeCompanyTypeDesc, Me.columnCompanyTypeCompanyTypeInactive})
        '
        'CompanyTypeDataGrid1
        '
        Me.CompanyTypeDataGrid1.Visible = True
        Me.CompanyTypeDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.CompanyTypeDataGrid1.Name = "CompanyTypeDataGrid1"
        Me.CompanyTypeDataGrid1.Tag = "CompanyType"
        Me.CompanyTypeDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.CompanyTypeDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.CompanyTypeDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyTypeDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyTypeDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CompanyTypeDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.CompanyTypeDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyTypeDataGrid1.CreateTableStyles = False
        Me.CompanyTypeDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CompanyTypeDataGrid1.FillAtStartup = False
        Me.CompanyTypeDataGrid1.FlatMode = True
        Me.CompanyTypeDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.CompanyTypeDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyTypeDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.CompanyTypeDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.CompanyTypeDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CompanyTypeDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyTypeDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.CompanyTypeDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.CompanyTypeDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyTypeDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.CompanyTypeDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyTypeDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleCompanyType})
        '
        'dgCompanyTypeUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CompanyTypeDataGrid1})
        Me.Name = "dgCompanyTypeUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.dgCompanyTypeUserDataGrid_Load
        CType(Me.CompanyTypeDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private CompanyTypeDataGrid1 As CompanyTypeDataGrid
    Private styleCompanyType As System.Windows.Forms.DataGridTableStyle
    Private columnCompanyTypeCompanyTypeID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyTypeCompanyTypeDesc As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCompanyTypeCompanyTypeInactive As System.Windows.Forms.DataGridBoolColumn

End Class
