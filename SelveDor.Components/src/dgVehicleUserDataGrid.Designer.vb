Option Strict On 
Option Explicit On 

Partial Class dgVehicleUserDataGrid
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

    Private VehicleDataGrid1 As SelveDor.Components.VehicleDataGrid
    Private styleVehicle As System.Windows.Forms.DataGridTableStyle
    Private columnVehicleVehicleID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnVehicleCarPlate As System.Windows.Forms.DataGridTextBoxColumn
    Private columnVehicleVehicleModel As System.Windows.Forms.DataGridTextBoxColumn
    Private columnVehicleVehicleNote As System.Windows.Forms.DataGridTextBoxColumn
    Private columnVehicleVehicleInactive As System.Windows.Forms.DataGridBoolColumn

    Private Sub InitializeComponent()
        Me.VehicleDataGrid1 = New SelveDor.Components.VehicleDataGrid
        CType(Me.VehicleDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleVehicle = New System.Windows.Forms.DataGridTableStyle
        Me.columnVehicleVehicleID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnVehicleCarPlate = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnVehicleVehicleModel = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnVehicleVehicleNote = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnVehicleVehicleInactive = New System.Windows.Forms.DataGridBoolColumn
        Me.SuspendLayout()
        '
        'columnVehicleVehicleID
        '
        Me.columnVehicleVehicleID.HeaderText = ""
        Me.columnVehicleVehicleID.MappingName = "VehicleID"
        Me.columnVehicleVehicleID.ReadOnly = False
        Me.columnVehicleVehicleID.Width = 0
        Me.columnVehicleVehicleID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnVehicleCarPlate
        '
        Me.columnVehicleCarPlate.HeaderText = "Car Plate"
        Me.columnVehicleCarPlate.MappingName = "CarPlate"
        Me.columnVehicleCarPlate.ReadOnly = False
        Me.columnVehicleCarPlate.Width = 120
        Me.columnVehicleCarPlate.Format = " "
        Me.columnVehicleCarPlate.FormatInfo = Nothing
        '
        'columnVehicleVehicleModel
        '
        Me.columnVehicleVehicleModel.HeaderText = "Model"
        Me.columnVehicleVehicleModel.MappingName = "VehicleModel"
        Me.columnVehicleVehicleModel.ReadOnly = False
        Me.columnVehicleVehicleModel.Width = 120
        Me.columnVehicleVehicleModel.Format = " "
        Me.columnVehicleVehicleModel.FormatInfo = Nothing
        '
        'columnVehicleVehicleNote
        '
        Me.columnVehicleVehicleNote.HeaderText = "Note"
        Me.columnVehicleVehicleNote.MappingName = "VehicleNote"
        Me.columnVehicleVehicleNote.ReadOnly = False
        Me.columnVehicleVehicleNote.Width = 200
        Me.columnVehicleVehicleNote.Format = " "
        Me.columnVehicleVehicleNote.FormatInfo = Nothing
        '
        'columnVehicleVehicleInactive
        '
        Me.columnVehicleVehicleInactive.HeaderText = "Inactive"
        Me.columnVehicleVehicleInactive.MappingName = "VehicleInactive"
        Me.columnVehicleVehicleInactive.ReadOnly = False
        Me.columnVehicleVehicleInactive.Width = 85
        Me.columnVehicleVehicleInactive.FalseValue = CType(False, Object)
        Me.columnVehicleVehicleInactive.TrueValue = CType(True, Object)
        '
        'styleVehicle
        '
        Me.styleVehicle.DataGrid = Me.VehicleDataGrid1
        Me.styleVehicle.MappingName = "Vehicle"
        Me.styleVehicle.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleVehicle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleVehicle.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleVehicle.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleVehicle.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleVehicle.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleVehicle.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleVehicle.LinkColor = System.Drawing.Color.Teal
        Me.styleVehicle.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleVehicle.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleVehicle.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnVehicleVehicleID, Me.columnVehicleCarPlate, Me.columnVehicleVehicleModel, Me.columnVehicleVehicleNote, Me.columnVehicleVehicleInactive})
        '
        'VehicleDataGrid1
        '
        Me.VehicleDataGrid1.Visible = True
        Me.VehicleDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.VehicleDataGrid1.Name = "VehicleDataGrid1"
        Me.VehicleDataGrid1.Tag = "Vehicle"
        Me.VehicleDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.VehicleDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.VehicleDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.VehicleDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.VehicleDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.VehicleDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.VehicleDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.VehicleDataGrid1.CreateTableStyles = False
        Me.VehicleDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VehicleDataGrid1.FillAtStartup = False
        Me.VehicleDataGrid1.FlatMode = True
        Me.VehicleDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.VehicleDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.VehicleDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.VehicleDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.VehicleDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.VehicleDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.VehicleDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.VehicleDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.VehicleDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.VehicleDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.VehicleDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.VehicleDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleVehicle})
        '
        'dgVehicleUserDataGrid
        '
        Me.Controls.Add(Me.VehicleDataGrid1)
        Me.Name = "dgVehicleUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.dgVehicleUserDataGrid_Load
        CType(Me.VehicleDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
