Imports System.ComponentModel
Imports DeKlarit.Data
Imports DeKlarit.Data.Smart

Partial Class CompanyExceptionsUserDataGrid
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing
    Private CompanyExceptionsDataGrid1 As SelveDor.Components.CompanyExceptionsDataGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private styleProductException As System.Windows.Forms.DataGridTableStyle
    Private columnProductExceptionCompanyID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductExceptionProductID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductExceptionProductPLUCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductExceptionProductDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductExceptionExceptionPrice As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductExceptionExceptionStartDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnProductExceptionExceptionEndDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnProductExceptionExceptionDateRequired As System.Windows.Forms.DataGridBoolColumn
    Private columnProductExceptionExceptionActive As System.Windows.Forms.DataGridBoolColumn
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SelveDor.Components.CompanyExceptionsUserDataGrid))
        Me.CompanyExceptionsDataGrid1 = New SelveDor.Components.CompanyExceptionsDataGrid
        Me.styleProductException = New System.Windows.Forms.DataGridTableStyle
        Me.columnProductExceptionCompanyID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductExceptionProductID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductExceptionProductPLUCode = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductExceptionProductDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductExceptionExceptionPrice = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductExceptionExceptionStartDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        Me.columnProductExceptionExceptionEndDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        Me.columnProductExceptionExceptionDateRequired = New System.Windows.Forms.DataGridBoolColumn
        Me.columnProductExceptionExceptionActive = New System.Windows.Forms.DataGridBoolColumn
        CType(Me.CompanyExceptionsDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CompanyExceptionsDataGrid1
        '
        Me.CompanyExceptionsDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.CompanyExceptionsDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyExceptionsDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyExceptionsDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CompanyExceptionsDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.CompanyExceptionsDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyExceptionsDataGrid1.CreateTableStyles = False
        Me.CompanyExceptionsDataGrid1.DataMember = ""
        Me.CompanyExceptionsDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CompanyExceptionsDataGrid1.FillAtStartup = False
        Me.CompanyExceptionsDataGrid1.FlatMode = True
        Me.CompanyExceptionsDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.CompanyExceptionsDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyExceptionsDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.CompanyExceptionsDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.CompanyExceptionsDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CompanyExceptionsDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyExceptionsDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.CompanyExceptionsDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.CompanyExceptionsDataGrid1.Name = "CompanyExceptionsDataGrid1"
        Me.CompanyExceptionsDataGrid1.ParameterlngCompanyID = 0
        Me.CompanyExceptionsDataGrid1.ParameterlngProductID = 0
        Me.CompanyExceptionsDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.CompanyExceptionsDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.CompanyExceptionsDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.CompanyExceptionsDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.CompanyExceptionsDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.CompanyExceptionsDataGrid1.TabIndex = 0
        Me.CompanyExceptionsDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleProductException})
        Me.CompanyExceptionsDataGrid1.Tag = "ProductException"
        '
        'styleProductException
        '
        Me.styleProductException.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleProductException.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleProductException.DataGrid = Me.CompanyExceptionsDataGrid1
        Me.styleProductException.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleProductException.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnProductExceptionCompanyID, Me.columnProductExceptionProductID, Me.columnProductExceptionProductPLUCode, Me.columnProductExceptionProductDescription, Me.columnProductExceptionExceptionPrice, Me.columnProductExceptionExceptionStartDate, Me.columnProductExceptionExceptionEndDate, Me.columnProductExceptionExceptionDateRequired, Me.columnProductExceptionExceptionActive})
        Me.styleProductException.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleProductException.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleProductException.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleProductException.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleProductException.LinkColor = System.Drawing.Color.Teal
        Me.styleProductException.MappingName = "ProductException"
        Me.styleProductException.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleProductException.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        '
        'columnProductExceptionCompanyID
        '
        Me.columnProductExceptionCompanyID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductExceptionCompanyID.Format = ""
        Me.columnProductExceptionCompanyID.FormatInfo = Nothing
        Me.columnProductExceptionCompanyID.HeaderText = "Company ID"
        Me.columnProductExceptionCompanyID.MappingName = "CompanyID"
        Me.columnProductExceptionCompanyID.ReadOnly = True
        Me.columnProductExceptionCompanyID.Width = 0
        '
        'columnProductExceptionProductID
        '
        Me.columnProductExceptionProductID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductExceptionProductID.Format = ""
        Me.columnProductExceptionProductID.FormatInfo = Nothing
        Me.columnProductExceptionProductID.HeaderText = "Product ID"
        Me.columnProductExceptionProductID.MappingName = "ProductID"
        Me.columnProductExceptionProductID.ReadOnly = True
        Me.columnProductExceptionProductID.Width = 0
        '
        'columnProductExceptionProductPLUCode
        '
        Me.columnProductExceptionProductPLUCode.Format = ""
        Me.columnProductExceptionProductPLUCode.FormatInfo = Nothing
        Me.columnProductExceptionProductPLUCode.HeaderText = "PLU"
        Me.columnProductExceptionProductPLUCode.MappingName = "ProductPLUCode"
        Me.columnProductExceptionProductPLUCode.ReadOnly = True
        Me.columnProductExceptionProductPLUCode.Width = 80
        '
        'columnProductExceptionProductDescription
        '
        Me.columnProductExceptionProductDescription.Format = ""
        Me.columnProductExceptionProductDescription.FormatInfo = Nothing
        Me.columnProductExceptionProductDescription.HeaderText = "Product"
        Me.columnProductExceptionProductDescription.MappingName = "ProductDescription"
        Me.columnProductExceptionProductDescription.ReadOnly = True
        Me.columnProductExceptionProductDescription.Width = 240
        '
        'columnProductExceptionExceptionPrice
        '
        Me.columnProductExceptionExceptionPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductExceptionExceptionPrice.Format = "F2"
        Me.columnProductExceptionExceptionPrice.FormatInfo = Nothing
        Me.columnProductExceptionExceptionPrice.HeaderText = "Price"
        Me.columnProductExceptionExceptionPrice.MappingName = "ExceptionPrice"
        Me.columnProductExceptionExceptionPrice.Width = 48
        '
        'columnProductExceptionExceptionStartDate
        '
        Me.columnProductExceptionExceptionStartDate.HeaderText = "Start Date"
        Me.columnProductExceptionExceptionStartDate.MappingName = "ExceptionStartDate"
        Me.columnProductExceptionExceptionStartDate.RedIfInPast = False
        Me.columnProductExceptionExceptionStartDate.ShowCheckBox = False
        Me.columnProductExceptionExceptionStartDate.Width = 120
        '
        'columnProductExceptionExceptionEndDate
        '
        Me.columnProductExceptionExceptionEndDate.HeaderText = "End Date"
        Me.columnProductExceptionExceptionEndDate.MappingName = "ExceptionEndDate"
        Me.columnProductExceptionExceptionEndDate.RedIfInPast = False
        Me.columnProductExceptionExceptionEndDate.ShowCheckBox = False
        Me.columnProductExceptionExceptionEndDate.Width = 120
        '
        'columnProductExceptionExceptionDateRequired
        '
        Me.columnProductExceptionExceptionDateRequired.FalseValue = False
        Me.columnProductExceptionExceptionDateRequired.HeaderText = "Require Date"
        Me.columnProductExceptionExceptionDateRequired.MappingName = "ExceptionDateRequired"
        Me.columnProductExceptionExceptionDateRequired.NullValue = CType(resources.GetObject("columnProductExceptionExceptionDateRequired.NullValue"), Object)
        Me.columnProductExceptionExceptionDateRequired.TrueValue = True
        Me.columnProductExceptionExceptionDateRequired.Width = 80
        '
        'columnProductExceptionExceptionActive
        '
        Me.columnProductExceptionExceptionActive.FalseValue = False
        Me.columnProductExceptionExceptionActive.HeaderText = "Active"
        Me.columnProductExceptionExceptionActive.MappingName = "ExceptionActive"
        Me.columnProductExceptionExceptionActive.NullValue = CType(resources.GetObject("columnProductExceptionExceptionActive.NullValue"), Object)
        Me.columnProductExceptionExceptionActive.TrueValue = True
        Me.columnProductExceptionExceptionActive.Width = 48
        '
        'CompanyExceptionsUserDataGrid
        '
        Me.Controls.Add(Me.CompanyExceptionsDataGrid1)
        Me.Name = "CompanyExceptionsUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        CType(Me.CompanyExceptionsDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


End Class
