Option Strict On 
Option Explicit On 

Partial Class dgStateUserDataGrid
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

    Private StateDataGrid1 As SelveDor.Components.StateDataGrid
    Private styleState As System.Windows.Forms.DataGridTableStyle
    Private columnStateStateID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnStateStateName As System.Windows.Forms.DataGridTextBoxColumn

    Private Sub InitializeComponent()
        Me.StateDataGrid1 = New SelveDor.Components.StateDataGrid
        CType(Me.StateDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleState = New System.Windows.Forms.DataGridTableStyle
        Me.columnStateStateID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnStateStateName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.SuspendLayout()
        '
        'columnStateStateID
        '
        Me.columnStateStateID.HeaderText = ""
        Me.columnStateStateID.MappingName = "StateID"
        Me.columnStateStateID.ReadOnly = False
        Me.columnStateStateID.Width = 0
        Me.columnStateStateID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnStateStateName
        '
        Me.columnStateStateName.HeaderText = "State"
        Me.columnStateStateName.MappingName = "StateName"
        Me.columnStateStateName.ReadOnly = False
        Me.columnStateStateName.Width = 120
        Me.columnStateStateName.Format = " "
        Me.columnStateStateName.FormatInfo = Nothing
        '
        'styleState
        '
        Me.styleState.DataGrid = Me.StateDataGrid1
        Me.styleState.MappingName = "State"
        Me.styleState.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleState.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleState.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleState.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleState.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleState.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleState.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleState.LinkColor = System.Drawing.Color.Teal
        Me.styleState.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleState.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleState.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnStateStateID, Me.columnStateStateName})
        '
        'StateDataGrid1
        '
        Me.StateDataGrid1.Visible = True
        Me.StateDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.StateDataGrid1.Name = "StateDataGrid1"
        Me.StateDataGrid1.Tag = "State"
        Me.StateDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.StateDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.StateDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.StateDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.StateDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.StateDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.StateDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.StateDataGrid1.CreateTableStyles = False
        Me.StateDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StateDataGrid1.FillAtStartup = False
        Me.StateDataGrid1.FlatMode = True
        Me.StateDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.StateDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.StateDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.StateDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.StateDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.StateDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.StateDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.StateDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.StateDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.StateDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.StateDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.StateDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleState})
        '
        'dgStateUserDataGrid
        '
        Me.Controls.Add(Me.StateDataGrid1)
        Me.Name = "dgStateUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.dgStateUserDataGrid_Load
        CType(Me.StateDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
