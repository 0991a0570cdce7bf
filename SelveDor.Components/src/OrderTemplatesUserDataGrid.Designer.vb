Option Strict Off
Option Explicit On

Partial Class OrderTemplatesUserDataGrid
#Region "Windows Form Designer generated code "
    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private OrderTemplatesDataGrid1 As OrderTemplatesDataGrid
    Private styleOrderTemplates As System.Windows.Forms.DataGridTableStyle
    Private columnOrderTemplatesOrderTemplateID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrderTemplatesOrderTemplateDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrderTemplatesCompanyID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrderTemplatesCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrderTemplatesOrderTemplateActive As System.Windows.Forms.DataGridBoolColumn
    Private styleOrderTemplatesDetails As System.Windows.Forms.DataGridTableStyle
    Private columnOrderTemplatesDetailsOrderTemplateID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrderTemplatesDetailsProductID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrderTemplatesDetailsProductPLUCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrderTemplatesDetailsProductDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrderTemplatesDetailsOrderTemplateQty As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrderTemplatesDetailsOrderTemplatePrice As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrderTemplatesDetailsOrderTemplateNote As System.Windows.Forms.DataGridTextBoxColumn

    Private Sub InitializeComponent()
        Me.OrderTemplatesDataGrid1 = New OrderTemplatesDataGrid
        CType(Me.OrderTemplatesDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleOrderTemplates = New System.Windows.Forms.DataGridTableStyle
        Me.columnOrderTemplatesOrderTemplateID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrderTemplatesOrderTemplateDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrderTemplatesCompanyID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrderTemplatesCompanyName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrderTemplatesOrderTemplateActive = New System.Windows.Forms.DataGridBoolColumn
        Me.styleOrderTemplatesDetails = New System.Windows.Forms.DataGridTableStyle
        Me.columnOrderTemplatesDetailsOrderTemplateID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrderTemplatesDetailsProductID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrderTemplatesDetailsProductPLUCode = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrderTemplatesDetailsProductDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrderTemplatesDetailsOrderTemplateQty = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrderTemplatesDetailsOrderTemplatePrice = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrderTemplatesDetailsOrderTemplateNote = New System.Windows.Forms.DataGridTextBoxColumn
        Me.SuspendLayout()
        '
        'columnOrderTemplatesOrderTemplateID
        '
        Me.columnOrderTemplatesOrderTemplateID.HeaderText = "ID"
        Me.columnOrderTemplatesOrderTemplateID.MappingName = "OrderTemplateID"
        Me.columnOrderTemplatesOrderTemplateID.ReadOnly = False
        Me.columnOrderTemplatesOrderTemplateID.Width = 40
        Me.columnOrderTemplatesOrderTemplateID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnOrderTemplatesOrderTemplateDescription
        '
        Me.columnOrderTemplatesOrderTemplateDescription.HeaderText = "Description"
        Me.columnOrderTemplatesOrderTemplateDescription.MappingName = "OrderTemplateDescription"
        Me.columnOrderTemplatesOrderTemplateDescription.ReadOnly = False
        Me.columnOrderTemplatesOrderTemplateDescription.Width = 400
        Me.columnOrderTemplatesOrderTemplateDescription.Format = " "
        Me.columnOrderTemplatesOrderTemplateDescription.FormatInfo = Nothing
        '
        'columnOrderTemplatesCompanyID
        '
        Me.columnOrderTemplatesCompanyID.HeaderText = "Company ID"
        Me.columnOrderTemplatesCompanyID.MappingName = "CompanyID"
        Me.columnOrderTemplatesCompanyID.ReadOnly = False
        Me.columnOrderTemplatesCompanyID.Width = 80
        Me.columnOrderTemplatesCompanyID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnOrderTemplatesCompanyName
        '
        Me.columnOrderTemplatesCompanyName.HeaderText = "Company Name"
        Me.columnOrderTemplatesCompanyName.MappingName = "CompanyName"
        Me.columnOrderTemplatesCompanyName.ReadOnly = True
        Me.columnOrderTemplatesCompanyName.Width = 400
        Me.columnOrderTemplatesCompanyName.Format = " "
        Me.columnOrderTemplatesCompanyName.FormatInfo = Nothing
        '
        'columnOrderTemplatesOrderTemplateActive
        '
        Me.columnOrderTemplatesOrderTemplateActive.HeaderText = "Active"
        Me.columnOrderTemplatesOrderTemplateActive.MappingName = "OrderTemplateActive"
        Me.columnOrderTemplatesOrderTemplateActive.ReadOnly = False
        Me.columnOrderTemplatesOrderTemplateActive.Width = 48
        Me.columnOrderTemplatesOrderTemplateActive.FalseValue = False
        Me.columnOrderTemplatesOrderTemplateActive.TrueValue = True
        '
        'columnOrderTemplatesDetailsProductID
        '
        Me.columnOrderTemplatesDetailsProductID.HeaderText = "Product ID"
        Me.columnOrderTemplatesDetailsProductID.MappingName = "ProductID"
        Me.columnOrderTemplatesDetailsProductID.ReadOnly = False
        Me.columnOrderTemplatesDetailsProductID.Width = 80
        Me.columnOrderTemplatesDetailsProductID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnOrderTemplatesDetailsProductPLUCode
        '
        Me.columnOrderTemplatesDetailsProductPLUCode.HeaderText = "Product PLU Code"
        Me.columnOrderTemplatesDetailsProductPLUCode.MappingName = "ProductPLUCode"
        Me.columnOrderTemplatesDetailsProductPLUCode.ReadOnly = True
        Me.columnOrderTemplatesDetailsProductPLUCode.Width = 128
        Me.columnOrderTemplatesDetailsProductPLUCode.Format = " "
        Me.columnOrderTemplatesDetailsProductPLUCode.FormatInfo = Nothing
        '
        'columnOrderTemplatesDetailsProductDescription
        '
        Me.columnOrderTemplatesDetailsProductDescription.HeaderText = "Product Description"
        Me.columnOrderTemplatesDetailsProductDescription.MappingName = "ProductDescription"
        Me.columnOrderTemplatesDetailsProductDescription.ReadOnly = True
        Me.columnOrderTemplatesDetailsProductDescription.Width = 600
        Me.columnOrderTemplatesDetailsProductDescription.Format = " "
        Me.columnOrderTemplatesDetailsProductDescription.FormatInfo = Nothing
        '
        'columnOrderTemplatesDetailsOrderTemplateQty
        '
        Me.columnOrderTemplatesDetailsOrderTemplateQty.HeaderText = "Qty"
        Me.columnOrderTemplatesDetailsOrderTemplateQty.MappingName = "OrderTemplateQty"
        Me.columnOrderTemplatesDetailsOrderTemplateQty.ReadOnly = False
        Me.columnOrderTemplatesDetailsOrderTemplateQty.Width = 40
        Me.columnOrderTemplatesDetailsOrderTemplateQty.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnOrderTemplatesDetailsOrderTemplatePrice
        '
        Me.columnOrderTemplatesDetailsOrderTemplatePrice.HeaderText = "Price"
        Me.columnOrderTemplatesDetailsOrderTemplatePrice.MappingName = "OrderTemplatePrice"
        Me.columnOrderTemplatesDetailsOrderTemplatePrice.ReadOnly = False
        Me.columnOrderTemplatesDetailsOrderTemplatePrice.Width = 40
        Me.columnOrderTemplatesDetailsOrderTemplatePrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnOrderTemplatesDetailsOrderTemplateNote
        '
        Me.columnOrderTemplatesDetailsOrderTemplateNote.HeaderText = "Note"
        Me.columnOrderTemplatesDetailsOrderTemplateNote.MappingName = "OrderTemplateNote"
        Me.columnOrderTemplatesDetailsOrderTemplateNote.ReadOnly = False
        Me.columnOrderTemplatesDetailsOrderTemplateNote.Width = 400
        Me.columnOrderTemplatesDetailsOrderTemplateNote.Format = " "
        Me.columnOrderTemplatesDetailsOrderTemplateNote.FormatInfo = Nothing
        '
        'styleOrderTemplatesDetails
        '
        Me.styleOrderTemplatesDetails.DataGrid = Me.OrderTemplatesDataGrid1
        Me.styleOrderTemplatesDetails.MappingName = "OrderTemplatesDetails"
        Me.styleOrderTemplatesDetails.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleOrderTemplatesDetails.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleOrderTemplatesDetails.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleOrderTemplatesDetails.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleOrderTemplatesDetails.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleOrderTemplatesDetails.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleOrderTemplatesDetails.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleOrderTemplatesDetails.LinkColor = System.Drawing.Color.Teal
        Me.styleOrderTemplatesDetails.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleOrderTemplatesDetails.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleOrderTemplatesDetails.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnOrderTemplatesDetailsProductID, Me.columnOrderTemplatesDetailsProductPLUCode, Me.columnOrderTemplatesDetailsProductDescription, Me.columnOrderTemplatesDetailsOrderTemplateQty, Me.columnOrderTemplatesDetailsOrderTemplatePrice, Me.columnOrderTemplatesDetailsOrderTemplateNote})
        '
        'styleOrderTemplates
        '
        Me.styleOrderTemplates.DataGrid = Me.OrderTemplatesDataGrid1
        Me.styleOrderTemplates.MappingName = "OrderTemplates"
        Me.styleOrderTemplates.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleOrderTemplates.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleOrderTemplates.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleOrderTemplates.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleOrderTemplates.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleOrderTemplates.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleOrderTemplates.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleOrderTemplates.LinkColor = System.Drawing.Color.Teal
        Me.styleOrderTemplates.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleOrderTemplates.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleOrderTemplates.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnOrderTemplatesOrderTemplateID, Me.columnOrderTemplatesOrderTemplateDescription, Me.columnOrderTemplatesCompanyID, Me.columnOrderTemplatesCompanyName, Me.columnOrderTemplatesOrderTemplateActive})
        '
        'OrderTemplatesDataGrid1
        '
        Me.OrderTemplatesDataGrid1.Visible = True
        Me.OrderTemplatesDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.OrderTemplatesDataGrid1.Name = "OrderTemplatesDataGrid1"
        Me.OrderTemplatesDataGrid1.Tag = "OrderTemplates"
        Me.OrderTemplatesDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.OrderTemplatesDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        CType(Me.OrderTemplatesDataGrid1, System.Windows.Forms.DataGrid).BackColor = System.Drawing.Color.WhiteSmoke
        Me.OrderTemplatesDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.OrderTemplatesDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.OrderTemplatesDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.OrderTemplatesDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.OrderTemplatesDataGrid1.CreateTableStyles = False
        Me.OrderTemplatesDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OrderTemplatesDataGrid1.FillAtStartup = False
        Me.OrderTemplatesDataGrid1.FlatMode = True
        Me.OrderTemplatesDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        CType(Me.OrderTemplatesDataGrid1, System.Windows.Forms.DataGrid).ForeColor = System.Drawing.Color.MidnightBlue
        Me.OrderTemplatesDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.OrderTemplatesDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.OrderTemplatesDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.OrderTemplatesDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.OrderTemplatesDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.OrderTemplatesDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.OrderTemplatesDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.OrderTemplatesDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.OrderTemplatesDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.OrderTemplatesDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleOrderTemplatesDetails, Me.styleOrderTemplates})
        '
        'OrderTemplatesUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.OrderTemplatesDataGrid1})
        Me.Name = "OrderTemplatesUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf OrderTemplatesUserDataGrid_Load
        CType(Me.OrderTemplatesDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
#End Region
End Class
