Option Explicit On
Option Strict On

Partial Public Class OrderTemplateViewUserDataGrid
    Inherits System.Windows.Forms.UserControl

#Region "Windows Form Designer generated code"

    'OrderTemplateViewUserDataGrid overrides dispose to clean up the component list.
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(OrderTemplateViewUserDataGrid))
        Me.OrderTemplateViewDataGrid1 = New SelveDor.Components.OrderTemplateViewDataGrid
        Me.styleOrderTemplates = New System.Windows.Forms.DataGridTableStyle
        Me.columnOrderTemplatesOrderTemplateID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrderTemplatesOrderTemplateDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrderTemplatesCompanyID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrderTemplatesCompanyName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrderTemplatesOrderTemplateActive = New System.Windows.Forms.DataGridBoolColumn
        CType(Me.OrderTemplateViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OrderTemplateViewDataGrid1
        '
        Me.OrderTemplateViewDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.OrderTemplateViewDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.OrderTemplateViewDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.OrderTemplateViewDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.OrderTemplateViewDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.OrderTemplateViewDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.OrderTemplateViewDataGrid1.CreateTableStyles = False
        Me.OrderTemplateViewDataGrid1.DataMember = ""
        Me.OrderTemplateViewDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OrderTemplateViewDataGrid1.FillAtStartup = False
        Me.OrderTemplateViewDataGrid1.FlatMode = True
        Me.OrderTemplateViewDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.OrderTemplateViewDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.OrderTemplateViewDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.OrderTemplateViewDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.OrderTemplateViewDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.OrderTemplateViewDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.OrderTemplateViewDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.OrderTemplateViewDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.OrderTemplateViewDataGrid1.Name = "OrderTemplateViewDataGrid1"
        Me.OrderTemplateViewDataGrid1.ParameterlngCompanyID = 0
        Me.OrderTemplateViewDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.OrderTemplateViewDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.OrderTemplateViewDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.OrderTemplateViewDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.OrderTemplateViewDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.OrderTemplateViewDataGrid1.TabIndex = 0
        Me.OrderTemplateViewDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleOrderTemplates})
        Me.OrderTemplateViewDataGrid1.Tag = "OrderTemplates"
        '
        'styleOrderTemplates
        '
        Me.styleOrderTemplates.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleOrderTemplates.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleOrderTemplates.DataGrid = Me.OrderTemplateViewDataGrid1
        Me.styleOrderTemplates.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleOrderTemplates.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnOrderTemplatesOrderTemplateID, Me.columnOrderTemplatesOrderTemplateDescription, Me.columnOrderTemplatesCompanyID, Me.columnOrderTemplatesCompanyName, Me.columnOrderTemplatesOrderTemplateActive})
        Me.styleOrderTemplates.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleOrderTemplates.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleOrderTemplates.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleOrderTemplates.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleOrderTemplates.LinkColor = System.Drawing.Color.Teal
        Me.styleOrderTemplates.MappingName = "OrderTemplates"
        Me.styleOrderTemplates.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleOrderTemplates.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        '
        'columnOrderTemplatesOrderTemplateID
        '
        Me.columnOrderTemplatesOrderTemplateID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrderTemplatesOrderTemplateID.Format = ""
        Me.columnOrderTemplatesOrderTemplateID.FormatInfo = Nothing
        Me.columnOrderTemplatesOrderTemplateID.HeaderText = "ID"
        Me.columnOrderTemplatesOrderTemplateID.MappingName = "OrderTemplateID"
        Me.columnOrderTemplatesOrderTemplateID.ReadOnly = True
        Me.columnOrderTemplatesOrderTemplateID.Width = 60
        '
        'columnOrderTemplatesOrderTemplateDescription
        '
        Me.columnOrderTemplatesOrderTemplateDescription.Format = ""
        Me.columnOrderTemplatesOrderTemplateDescription.FormatInfo = Nothing
        Me.columnOrderTemplatesOrderTemplateDescription.HeaderText = "Template Description"
        Me.columnOrderTemplatesOrderTemplateDescription.MappingName = "OrderTemplateDescription"
        Me.columnOrderTemplatesOrderTemplateDescription.ReadOnly = True
        Me.columnOrderTemplatesOrderTemplateDescription.Width = 220
        '
        'columnOrderTemplatesCompanyID
        '
        Me.columnOrderTemplatesCompanyID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrderTemplatesCompanyID.Format = ""
        Me.columnOrderTemplatesCompanyID.FormatInfo = Nothing
        Me.columnOrderTemplatesCompanyID.HeaderText = "Company ID"
        Me.columnOrderTemplatesCompanyID.MappingName = "CompanyID"
        Me.columnOrderTemplatesCompanyID.ReadOnly = True
        Me.columnOrderTemplatesCompanyID.Width = 85
        '
        'columnOrderTemplatesCompanyName
        '
        Me.columnOrderTemplatesCompanyName.Format = ""
        Me.columnOrderTemplatesCompanyName.FormatInfo = Nothing
        Me.columnOrderTemplatesCompanyName.HeaderText = "Company Name"
        Me.columnOrderTemplatesCompanyName.MappingName = "CompanyName"
        Me.columnOrderTemplatesCompanyName.ReadOnly = True
        Me.columnOrderTemplatesCompanyName.Width = 290
        '
        'columnOrderTemplatesOrderTemplateActive
        '
        Me.columnOrderTemplatesOrderTemplateActive.FalseValue = False
        Me.columnOrderTemplatesOrderTemplateActive.HeaderText = "Active"
        Me.columnOrderTemplatesOrderTemplateActive.MappingName = "OrderTemplateActive"
        Me.columnOrderTemplatesOrderTemplateActive.NullValue = resources.GetObject("columnOrderTemplatesOrderTemplateActive.NullValue")
        Me.columnOrderTemplatesOrderTemplateActive.ReadOnly = True
        Me.columnOrderTemplatesOrderTemplateActive.TrueValue = True
        Me.columnOrderTemplatesOrderTemplateActive.Width = 48
        '
        'OrderTemplateViewUserDataGrid
        '
        Me.Controls.Add(Me.OrderTemplateViewDataGrid1)
        Me.Name = "OrderTemplateViewUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        CType(Me.OrderTemplateViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

#Region "Component Inner DataGrid  "
    Private OrderTemplateViewDataGrid1 As OrderTemplateViewDataGrid
#End Region

#Region "Work With Style Properties "
    Private styleOrderTemplates As System.Windows.Forms.DataGridTableStyle
    Private columnOrderTemplatesOrderTemplateID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrderTemplatesOrderTemplateDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrderTemplatesCompanyID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrderTemplatesCompanyName As System.Windows.Forms.DataGridTextBoxColumn

    Private columnOrderTemplatesOrderTemplateActive As System.Windows.Forms.DataGridBoolColumn
#End Region

End Class
