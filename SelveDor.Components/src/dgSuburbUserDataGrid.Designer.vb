Option Strict On 
Option Explicit On 

Partial Class dgSuburbUserDataGrid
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

    Private SuburbDataGrid1 As SelveDor.Components.SuburbDataGrid
    Private styleSuburb As System.Windows.Forms.DataGridTableStyle
    Private columnSuburbSuburbID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnSuburbSuburbName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnSuburbSuburbPostcode As System.Windows.Forms.DataGridTextBoxColumn
    Friend columnSuburbSuburbState As System.Windows.Forms.DataGridTextBoxColumn

    Private Sub InitializeComponent()
        Me.SuburbDataGrid1 = New SelveDor.Components.SuburbDataGrid
        Me.styleSuburb = New System.Windows.Forms.DataGridTableStyle
        Me.columnSuburbSuburbID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnSuburbSuburbName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnSuburbSuburbPostcode = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnSuburbSuburbState = New System.Windows.Forms.DataGridTextBoxColumn
        CType(Me.SuburbDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SuburbDataGrid1
        '
        Me.SuburbDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.SuburbDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SuburbDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.SuburbDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SuburbDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.SuburbDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.SuburbDataGrid1.CreateTableStyles = False
        Me.SuburbDataGrid1.DataMember = ""
        Me.SuburbDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuburbDataGrid1.FillAtStartup = False
        Me.SuburbDataGrid1.FlatMode = True
        Me.SuburbDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.SuburbDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.SuburbDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.SuburbDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.SuburbDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.SuburbDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.SuburbDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.SuburbDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.SuburbDataGrid1.Name = "SuburbDataGrid1"
        Me.SuburbDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.SuburbDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.SuburbDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.SuburbDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.SuburbDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.SuburbDataGrid1.TabIndex = 0
        Me.SuburbDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleSuburb})
        Me.SuburbDataGrid1.Tag = "Suburb"
        '
        'styleSuburb
        '
        Me.styleSuburb.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleSuburb.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleSuburb.DataGrid = Me.SuburbDataGrid1
        Me.styleSuburb.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleSuburb.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnSuburbSuburbID, Me.columnSuburbSuburbName, Me.columnSuburbSuburbPostcode, Me.columnSuburbSuburbState})
        Me.styleSuburb.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleSuburb.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleSuburb.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleSuburb.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleSuburb.LinkColor = System.Drawing.Color.Teal
        Me.styleSuburb.MappingName = "Suburb"
        Me.styleSuburb.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleSuburb.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        '
        'columnSuburbSuburbID
        '
        Me.columnSuburbSuburbID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnSuburbSuburbID.Format = ""
        Me.columnSuburbSuburbID.FormatInfo = Nothing
        Me.columnSuburbSuburbID.MappingName = "SuburbID"
        Me.columnSuburbSuburbID.Width = 0
        '
        'columnSuburbSuburbName
        '
        Me.columnSuburbSuburbName.Format = ""
        Me.columnSuburbSuburbName.FormatInfo = Nothing
        Me.columnSuburbSuburbName.HeaderText = "Suburb"
        Me.columnSuburbSuburbName.MappingName = "SuburbName"
        Me.columnSuburbSuburbName.Width = 120
        '
        'columnSuburbSuburbPostcode
        '
        Me.columnSuburbSuburbPostcode.Format = ""
        Me.columnSuburbSuburbPostcode.FormatInfo = Nothing
        Me.columnSuburbSuburbPostcode.HeaderText = "Postcode"
        Me.columnSuburbSuburbPostcode.MappingName = "SuburbPostcode"
        Me.columnSuburbSuburbPostcode.Width = 120
        '
        'columnSuburbSuburbState
        '
        Me.columnSuburbSuburbState.Format = ""
        Me.columnSuburbSuburbState.FormatInfo = Nothing
        Me.columnSuburbSuburbState.HeaderText = "State"
        Me.columnSuburbSuburbState.MappingName = "SuburbState"
        Me.columnSuburbSuburbState.Width = 120
        '
        'dgSuburbUserDataGrid
        '
        Me.Controls.Add(Me.SuburbDataGrid1)
        Me.Name = "dgSuburbUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        CType(Me.SuburbDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
