Option Strict Off
Option Explicit On

Partial Class SpecieUserDataGrid
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (Me.components Is Nothing) Then
                Me.components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    Private SpecieDataGrid1 As SelveDor.Components.SpecieDataGrid
    Private styleSpecie As System.Windows.Forms.DataGridTableStyle
    Private columnSpecieSpecieCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnSpecieSpecieDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnSpecieSpecieActive As System.Windows.Forms.DataGridBoolColumn

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SpecieDataGrid1 = New SelveDor.Components.SpecieDataGrid()
        CType(Me.SpecieDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleSpecie = New System.Windows.Forms.DataGridTableStyle()
        Me.columnSpecieSpecieCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnSpecieSpecieDescription = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnSpecieSpecieActive = New System.Windows.Forms.DataGridBoolColumn()
        Me.SuspendLayout()
        '
        'columnSpecieSpecieCode
        '
        Me.columnSpecieSpecieCode.HeaderText = "Specie Code"
        Me.columnSpecieSpecieCode.MappingName = "SpecieCode"
        Me.columnSpecieSpecieCode.ReadOnly = False
        Me.columnSpecieSpecieCode.Width = 88
        Me.columnSpecieSpecieCode.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnSpecieSpecieDescription
        '
        Me.columnSpecieSpecieDescription.HeaderText = "Specie Description"
        Me.columnSpecieSpecieDescription.MappingName = "SpecieDescription"
        Me.columnSpecieSpecieDescription.ReadOnly = False
        Me.columnSpecieSpecieDescription.Width = 400
        Me.columnSpecieSpecieDescription.Format = " "
        Me.columnSpecieSpecieDescription.FormatInfo = Nothing
        '
        'columnSpecieSpecieActive
        '
        Me.columnSpecieSpecieActive.HeaderText = "Specie Active"
        Me.columnSpecieSpecieActive.MappingName = "SpecieActive"
        Me.columnSpecieSpecieActive.ReadOnly = False
        Me.columnSpecieSpecieActive.Width = 104
        Me.columnSpecieSpecieActive.FalseValue = CType(False, Object)
        Me.columnSpecieSpecieActive.TrueValue = CType(True, Object)
        '
        'styleSpecie
        '
        Me.styleSpecie.DataGrid = Me.SpecieDataGrid1
        Me.styleSpecie.MappingName = "Specie"
        Me.styleSpecie.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleSpecie.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleSpecie.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleSpecie.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleSpecie.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleSpecie.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleSpecie.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleSpecie.LinkColor = System.Drawing.Color.Teal
        Me.styleSpecie.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleSpecie.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleSpecie.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnSpecieSpecieCode, Me.columnSpecieSpecieDescription, Me.columnSpecieSpecieActive})
        '
        'SpecieDataGrid1
        '
        Me.SpecieDataGrid1.Visible = True
        Me.SpecieDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.SpecieDataGrid1.Name = "SpecieDataGrid1"
        Me.SpecieDataGrid1.Tag = "Specie"
        Me.SpecieDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.SpecieDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.SpecieDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SpecieDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.SpecieDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SpecieDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.SpecieDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.SpecieDataGrid1.CreateTableStyles = False
        Me.SpecieDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpecieDataGrid1.FillAtStartup = False
        Me.SpecieDataGrid1.FlatMode = True
        Me.SpecieDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.SpecieDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.SpecieDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.SpecieDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.SpecieDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.SpecieDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.SpecieDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.SpecieDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.SpecieDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.SpecieDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.SpecieDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.SpecieDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleSpecie})
        '
        'SpecieUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.SpecieDataGrid1})
        Me.Name = "SpecieUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Load, AddressOf Me.SpecieUserDataGrid_Load
        CType(Me.SpecieDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
