Option Strict Off
Option Explicit On

Partial Class SpecialsUserDataGrid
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

    Private SpecialsDataGrid1 As SelveDor.Components.SpecialsDataGrid
    Private styleSpecials As System.Windows.Forms.DataGridTableStyle
    Private columnSpecialsSpecialID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnSpecialsSpecialDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnSpecialsSpecialStartDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnSpecialsSpecialEndDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnSpecialsSpecialAllLevels As System.Windows.Forms.DataGridBoolColumn
    Private columnSpecialsSpecialActive As System.Windows.Forms.DataGridBoolColumn
    Private styleSpecialsCompany As System.Windows.Forms.DataGridTableStyle
    Private columnSpecialsCompanySpecialID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnSpecialsCompanyCompanyID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnSpecialsCompanyCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Private styleSpecialsProducts As System.Windows.Forms.DataGridTableStyle
    Private columnSpecialsProductsSpecialID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnSpecialsProductsProductID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnSpecialsProductsProductPLUCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnSpecialsProductsProductDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnSpecialsProductsSpecialPrice As System.Windows.Forms.DataGridTextBoxColumn

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SpecialsDataGrid1 = New SelveDor.Components.SpecialsDataGrid()
        CType(Me.SpecialsDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleSpecials = New System.Windows.Forms.DataGridTableStyle()
        Me.columnSpecialsSpecialID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnSpecialsSpecialDescription = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnSpecialsSpecialStartDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn()
        Me.columnSpecialsSpecialEndDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn()
        Me.columnSpecialsSpecialAllLevels = New System.Windows.Forms.DataGridBoolColumn()
        Me.columnSpecialsSpecialActive = New System.Windows.Forms.DataGridBoolColumn()
        Me.styleSpecialsCompany = New System.Windows.Forms.DataGridTableStyle()
        Me.columnSpecialsCompanySpecialID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnSpecialsCompanyCompanyID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnSpecialsCompanyCompanyName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.styleSpecialsProducts = New System.Windows.Forms.DataGridTableStyle()
        Me.columnSpecialsProductsSpecialID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnSpecialsProductsProductID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnSpecialsProductsProductPLUCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnSpecialsProductsProductDescription = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnSpecialsProductsSpecialPrice = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.SuspendLayout()
        '
        'columnSpecialsSpecialID
        '
        Me.columnSpecialsSpecialID.HeaderText = "ID"
        Me.columnSpecialsSpecialID.MappingName = "SpecialID"
        Me.columnSpecialsSpecialID.ReadOnly = False
        Me.columnSpecialsSpecialID.Width = 40
        Me.columnSpecialsSpecialID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnSpecialsSpecialDescription
        '
        Me.columnSpecialsSpecialDescription.HeaderText = "Description"
        Me.columnSpecialsSpecialDescription.MappingName = "SpecialDescription"
        Me.columnSpecialsSpecialDescription.ReadOnly = False
        Me.columnSpecialsSpecialDescription.Width = 400
        Me.columnSpecialsSpecialDescription.Format = " "
        Me.columnSpecialsSpecialDescription.FormatInfo = Nothing
        '
        'columnSpecialsSpecialStartDate
        '
        Me.columnSpecialsSpecialStartDate.HeaderText = "Start Date"
        Me.columnSpecialsSpecialStartDate.MappingName = "SpecialStartDate"
        Me.columnSpecialsSpecialStartDate.ReadOnly = False
        Me.columnSpecialsSpecialStartDate.Width = 136
        '
        'columnSpecialsSpecialEndDate
        '
        Me.columnSpecialsSpecialEndDate.HeaderText = "End Date"
        Me.columnSpecialsSpecialEndDate.MappingName = "SpecialEndDate"
        Me.columnSpecialsSpecialEndDate.ReadOnly = False
        Me.columnSpecialsSpecialEndDate.Width = 136
        '
        'columnSpecialsSpecialAllLevels
        '
        Me.columnSpecialsSpecialAllLevels.HeaderText = "All Levels"
        Me.columnSpecialsSpecialAllLevels.MappingName = "SpecialAllLevels"
        Me.columnSpecialsSpecialAllLevels.ReadOnly = False
        Me.columnSpecialsSpecialAllLevels.Width = 80
        Me.columnSpecialsSpecialAllLevels.FalseValue = CType(False, Object)
        Me.columnSpecialsSpecialAllLevels.TrueValue = CType(True, Object)
        '
        'columnSpecialsSpecialActive
        '
        Me.columnSpecialsSpecialActive.HeaderText = "Active"
        Me.columnSpecialsSpecialActive.MappingName = "SpecialActive"
        Me.columnSpecialsSpecialActive.ReadOnly = False
        Me.columnSpecialsSpecialActive.Width = 48
        Me.columnSpecialsSpecialActive.FalseValue = CType(False, Object)
        Me.columnSpecialsSpecialActive.TrueValue = CType(True, Object)
        '
        'columnSpecialsCompanyCompanyID
        '
        Me.columnSpecialsCompanyCompanyID.HeaderText = "Company ID"
        Me.columnSpecialsCompanyCompanyID.MappingName = "CompanyID"
        Me.columnSpecialsCompanyCompanyID.ReadOnly = False
        Me.columnSpecialsCompanyCompanyID.Width = 80
        Me.columnSpecialsCompanyCompanyID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnSpecialsCompanyCompanyName
        '
        Me.columnSpecialsCompanyCompanyName.HeaderText = "Company Name"
        Me.columnSpecialsCompanyCompanyName.MappingName = "CompanyName"
        Me.columnSpecialsCompanyCompanyName.ReadOnly = True
        Me.columnSpecialsCompanyCompanyName.Width = 400
        Me.columnSpecialsCompanyCompanyName.Format = " "
        Me.columnSpecialsCompanyCompanyName.FormatInfo = Nothing
        '
        'styleSpecialsCompany
        '
        Me.styleSpecialsCompany.DataGrid = Me.SpecialsDataGrid1
        Me.styleSpecialsCompany.MappingName = "SpecialsCompany"
        Me.styleSpecialsCompany.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleSpecialsCompany.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleSpecialsCompany.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleSpecialsCompany.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleSpecialsCompany.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleSpecialsCompany.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleSpecialsCompany.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleSpecialsCompany.LinkColor = System.Drawing.Color.Teal
        Me.styleSpecialsCompany.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleSpecialsCompany.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleSpecialsCompany.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnSpecialsCompanyCompanyID, Me.columnSpecialsCompanyCompanyName})
        '
        'columnSpecialsProductsProductID
        '
        Me.columnSpecialsProductsProductID.HeaderText = "Product ID"
        Me.columnSpecialsProductsProductID.MappingName = "ProductID"
        Me.columnSpecialsProductsProductID.ReadOnly = False
        Me.columnSpecialsProductsProductID.Width = 80
        Me.columnSpecialsProductsProductID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnSpecialsProductsProductPLUCode
        '
        Me.columnSpecialsProductsProductPLUCode.HeaderText = "Product PLU Code"
        Me.columnSpecialsProductsProductPLUCode.MappingName = "ProductPLUCode"
        Me.columnSpecialsProductsProductPLUCode.ReadOnly = True
        Me.columnSpecialsProductsProductPLUCode.Width = 128
        Me.columnSpecialsProductsProductPLUCode.Format = " "
        Me.columnSpecialsProductsProductPLUCode.FormatInfo = Nothing
        '
        'columnSpecialsProductsProductDescription
        '
        Me.columnSpecialsProductsProductDescription.HeaderText = "Product Description"
        Me.columnSpecialsProductsProductDescription.MappingName = "ProductDescription"
        Me.columnSpecialsProductsProductDescription.ReadOnly = True
        Me.columnSpecialsProductsProductDescription.Width = 600
        Me.columnSpecialsProductsProductDescription.Format = " "
        Me.columnSpecialsProductsProductDescription.FormatInfo = Nothing
        '
        'columnSpecialsProductsSpecialPrice
        '
        Me.columnSpecialsProductsSpecialPrice.HeaderText = "Special Price"
        Me.columnSpecialsProductsSpecialPrice.MappingName = "SpecialPrice"
        Me.columnSpecialsProductsSpecialPrice.ReadOnly = False
        Me.columnSpecialsProductsSpecialPrice.Width = 104
        Me.columnSpecialsProductsSpecialPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnSpecialsProductsSpecialPrice.Format = "F2"
        '
        'styleSpecialsProducts
        '
        Me.styleSpecialsProducts.DataGrid = Me.SpecialsDataGrid1
        Me.styleSpecialsProducts.MappingName = "SpecialsProducts"
        Me.styleSpecialsProducts.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleSpecialsProducts.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleSpecialsProducts.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleSpecialsProducts.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleSpecialsProducts.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleSpecialsProducts.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleSpecialsProducts.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleSpecialsProducts.LinkColor = System.Drawing.Color.Teal
        Me.styleSpecialsProducts.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleSpecialsProducts.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleSpecialsProducts.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnSpecialsProductsProductID, Me.columnSpecialsProductsProductPLUCode, Me.columnSpecialsProductsProductDescription, Me.columnSpecialsProductsSpecialPrice})
        '
        'styleSpecials
        '
        Me.styleSpecials.DataGrid = Me.SpecialsDataGrid1
        Me.styleSpecials.MappingName = "Specials"
        Me.styleSpecials.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleSpecials.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleSpecials.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleSpecials.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleSpecials.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleSpecials.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleSpecials.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleSpecials.LinkColor = System.Drawing.Color.Teal
        Me.styleSpecials.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleSpecials.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleSpecials.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnSpecialsSpecialID, Me.columnSpecialsSpecialDescription, Me.columnSpecialsSpecialStartDate, Me.columnSpecialsSpecialEndDate, Me.columnSpecialsSpecialAllLevels, Me.columnSpecialsSpecialActive})
        '
        'SpecialsDataGrid1
        '
        Me.SpecialsDataGrid1.Visible = True
        Me.SpecialsDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.SpecialsDataGrid1.Name = "SpecialsDataGrid1"
        Me.SpecialsDataGrid1.Tag = "Specials"
        Me.SpecialsDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.SpecialsDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.SpecialsDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SpecialsDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.SpecialsDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SpecialsDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.SpecialsDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.SpecialsDataGrid1.CreateTableStyles = False
        Me.SpecialsDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpecialsDataGrid1.FillAtStartup = False
        Me.SpecialsDataGrid1.FlatMode = True
        Me.SpecialsDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.SpecialsDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.SpecialsDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.SpecialsDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.SpecialsDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.SpecialsDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.SpecialsDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.SpecialsDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.SpecialsDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.SpecialsDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.SpecialsDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.SpecialsDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleSpecialsCompany, Me.styleSpecialsProducts, Me.styleSpecials})
        '
        'SpecialsUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.SpecialsDataGrid1})
        Me.Name = "SpecialsUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Load, AddressOf Me.SpecialsUserDataGrid_Load
        CType(Me.SpecialsDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
