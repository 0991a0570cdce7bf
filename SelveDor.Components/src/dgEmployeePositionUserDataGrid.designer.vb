Partial Public Class dgEmployeePositionUserDataGrid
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
    Private components As System.ComponentModel.IContainer = Nothing

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.EmployeePositionDataGrid1 = New EmployeePositionDataGrid
        CType(Me.EmployeePositionDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleEmployeePosition = New System.Windows.Forms.DataGridTableStyle
        Me.columnEmployeePositionEmployeePositionID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnEmployeePositionEmployeePosition = New System.Windows.Forms.DataGridTextBoxColumn
        Me.SuspendLayout()
        '
        'columnEmployeePositionEmployeePositionID
        '
        Me.columnEmployeePositionEmployeePositionID.HeaderText = ""
        Me.columnEmployeePositionEmployeePositionID.MappingName = "EmployeePositionID"
        Me.columnEmployeePositionEmployeePositionID.ReadOnly = False
        Me.columnEmployeePositionEmployeePositionID.Width = 0
        Me.columnEmployeePositionEmployeePositionID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnEmployeePositionEmployeePosition
        '
        Me.columnEmployeePositionEmployeePosition.HeaderText = "Employee Position"
        Me.columnEmployeePositionEmployeePosition.MappingName = "EmployeePosition"
        Me.columnEmployeePositionEmployeePosition.ReadOnly = False
        Me.columnEmployeePositionEmployeePosition.Width = 136
        Me.columnEmployeePositionEmployeePosition.Format = " "
        Me.columnEmployeePositionEmployeePosition.FormatInfo = Nothing
        '
        'styleEmployeePosition
        '
        Me.styleEmployeePosition.DataGrid = Me.EmployeePositionDataGrid1
        Me.styleEmployeePosition.MappingName = "EmployeePosition"
        Me.styleEmployeePosition.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleEmployeePosition.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleEmployeePosition.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleEmployeePosition.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleEmployeePosition.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleEmployeePosition.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleEmployeePosition.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleEmployeePosition.LinkColor = System.Drawing.Color.Teal
        Me.styleEmployeePosition.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleEmployeePosition.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleEmployeePosition.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnEmployeePositionEmployeePositionID, Me.columnEmployeePositionEmployeePosition})
        '
        'EmployeePositionDataGrid1
        '
        Me.EmployeePositionDataGrid1.Visible = True
        Me.EmployeePositionDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.EmployeePositionDataGrid1.Name = "EmployeePositionDataGrid1"
        Me.EmployeePositionDataGrid1.Tag = "EmployeePosition"
        Me.EmployeePositionDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.EmployeePositionDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.EmployeePositionDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.EmployeePositionDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.EmployeePositionDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.EmployeePositionDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.EmployeePositionDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.EmployeePositionDataGrid1.CreateTableStyles = False
        Me.EmployeePositionDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmployeePositionDataGrid1.FillAtStartup = False
        Me.EmployeePositionDataGrid1.FlatMode = True
        Me.EmployeePositionDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.EmployeePositionDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.EmployeePositionDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.EmployeePositionDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.EmployeePositionDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.EmployeePositionDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.EmployeePositionDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.EmployeePositionDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.EmployeePositionDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.EmployeePositionDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.EmployeePositionDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.EmployeePositionDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleEmployeePosition})
        '
        'dgEmployeePositionUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.EmployeePositionDataGrid1})
        Me.Name = "dgEmployeePositionUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.dgEmployeePositionUserDataGrid_Load
        CType(Me.EmployeePositionDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private EmployeePositionDataGrid1 As EmployeePositionDataGrid
    Private styleEmployeePosition As System.Windows.Forms.DataGridTableStyle
    Private columnEmployeePositionEmployeePositionID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnEmployeePositionEmployeePosition As System.Windows.Forms.DataGridTextBoxColumn
End Class
