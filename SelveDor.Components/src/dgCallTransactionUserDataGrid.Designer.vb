Imports Deklarit.Win.Helper


Partial Public Class dgCallTransactionUserDataGrid
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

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

    Private CallTransactionDataGrid1 As CallTransactionDataGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private styleCallTransaction As System.Windows.Forms.DataGridTableStyle
    Private columnCallTransactionCallTransactionID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCallTransactionEmployeeID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCallTransactionCompanyContactID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCallTransactionCallDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnCallTransactionCallNote As System.Windows.Forms.DataGridTextBoxColumn
    Private columnCallTransactionCallOrder As System.Windows.Forms.DataGridBoolColumn
    Private columnCallTransactionCallCompleted As System.Windows.Forms.DataGridBoolColumn
    Private Sub InitializeComponent()
        Me.CallTransactionDataGrid1 = New SelveDor.Components.CallTransactionDataGrid
        CType(Me.CallTransactionDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleCallTransaction = New System.Windows.Forms.DataGridTableStyle
        Me.columnCallTransactionCallTransactionID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCallTransactionEmployeeID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCallTransactionCompanyContactID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCallTransactionCallDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        Me.columnCallTransactionCallNote = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnCallTransactionCallOrder = New System.Windows.Forms.DataGridBoolColumn
        Me.columnCallTransactionCallCompleted = New System.Windows.Forms.DataGridBoolColumn
        Me.SuspendLayout()
        '
        'columnCallTransactionCallTransactionID
        '
        Me.columnCallTransactionCallTransactionID.HeaderText = "Call Transaction ID"
        Me.columnCallTransactionCallTransactionID.MappingName = "CallTransactionID"
        Me.columnCallTransactionCallTransactionID.ReadOnly = False
        Me.columnCallTransactionCallTransactionID.Width = 152
        Me.columnCallTransactionCallTransactionID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCallTransactionEmployeeID
        '
        Me.columnCallTransactionEmployeeID.HeaderText = "Employee ID"
        Me.columnCallTransactionEmployeeID.MappingName = "EmployeeID"
        Me.columnCallTransactionEmployeeID.ReadOnly = False
        Me.columnCallTransactionEmployeeID.Width = 88
        Me.columnCallTransactionEmployeeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCallTransactionCompanyContactID
        '
        Me.columnCallTransactionCompanyContactID.HeaderText = "Company Contact ID"
        Me.columnCallTransactionCompanyContactID.MappingName = "CompanyContactID"
        Me.columnCallTransactionCompanyContactID.ReadOnly = False
        Me.columnCallTransactionCompanyContactID.Width = 144
        Me.columnCallTransactionCompanyContactID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnCallTransactionCallDate
        '
        Me.columnCallTransactionCallDate.HeaderText = "Call Date"
        Me.columnCallTransactionCallDate.MappingName = "CallDate"
        Me.columnCallTransactionCallDate.ReadOnly = False
        Me.columnCallTransactionCallDate.Width = 136
        '
        'columnCallTransactionCallNote
        '
        Me.columnCallTransactionCallNote.HeaderText = "Call Note"
        Me.columnCallTransactionCallNote.MappingName = "CallNote"
        Me.columnCallTransactionCallNote.ReadOnly = False
        Me.columnCallTransactionCallNote.Width = 600
        Me.columnCallTransactionCallNote.Format = " "
        Me.columnCallTransactionCallNote.FormatInfo = Nothing
        '
        'columnCallTransactionCallOrder
        '
        Me.columnCallTransactionCallOrder.HeaderText = "Call Order"
        Me.columnCallTransactionCallOrder.MappingName = "CallOrder"
        Me.columnCallTransactionCallOrder.ReadOnly = False
        Me.columnCallTransactionCallOrder.Width = 80
        Me.columnCallTransactionCallOrder.FalseValue = False
        Me.columnCallTransactionCallOrder.TrueValue = True
        '
        'columnCallTransactionCallCompleted
        '
        Me.columnCallTransactionCallCompleted.HeaderText = "Call Completed"
        Me.columnCallTransactionCallCompleted.MappingName = "CallCompleted"
        Me.columnCallTransactionCallCompleted.ReadOnly = False
        Me.columnCallTransactionCallCompleted.Width = 112
        Me.columnCallTransactionCallCompleted.FalseValue = False
        Me.columnCallTransactionCallCompleted.TrueValue = True
        '
        'styleCallTransaction
        '
        Me.styleCallTransaction.DataGrid = Me.CallTransactionDataGrid1
        Me.styleCallTransaction.MappingName = "CallTransaction"
        Me.styleCallTransaction.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleCallTransaction.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleCallTransaction.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleCallTransaction.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleCallTransaction.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleCallTransaction.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleCallTransaction.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleCallTransaction.LinkColor = System.Drawing.Color.Teal
        Me.styleCallTransaction.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleCallTransaction.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleCallTransaction.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnCallTransactionCallTransactionID, Me.columnCallTransactionEmployeeID, Me.columnCallTransactionCompanyContactID, Me.columnCallTransactionCallDate, Me.columnCallTransactionCallNote, Me.columnCallTransactionCallOrder, Me.columnCallTransactionCallCompleted})
        '
        'CallTransactionDataGrid1
        '
        Me.CallTransactionDataGrid1.Visible = True
        Me.CallTransactionDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.CallTransactionDataGrid1.Name = "CallTransactionDataGrid1"
        Me.CallTransactionDataGrid1.Tag = "CallTransaction"
        Me.CallTransactionDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.CallTransactionDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.CallTransactionDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CallTransactionDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.CallTransactionDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CallTransactionDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.CallTransactionDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.CallTransactionDataGrid1.CreateTableStyles = False
        Me.CallTransactionDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CallTransactionDataGrid1.FillAtStartup = False
        Me.CallTransactionDataGrid1.FlatMode = True
        Me.CallTransactionDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.CallTransactionDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.CallTransactionDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.CallTransactionDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.CallTransactionDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CallTransactionDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.CallTransactionDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.CallTransactionDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.CallTransactionDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.CallTransactionDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.CallTransactionDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.CallTransactionDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleCallTransaction})
        '
        'dgCallTransactionUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CallTransactionDataGrid1})
        Me.Name = "dgCallTransactionUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Load, AddressOf Me.CallTransactionUserDataGrid_Load
        CType(Me.CallTransactionDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
