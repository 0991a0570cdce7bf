Option Explicit On
Option Strict On

Partial Class SearchOrderItemsUserDataGrid
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

#Region " Dispose "

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "Component Designer generated code"
    'Required by the Windows Form Designer
    'Do not modify the following code block by using the code editor.

    Private SearchOrderItemsDataGrid1 As SearchOrderItemsDataGrid
    Private styleOrdersDetails As System.Windows.Forms.DataGridTableStyle
    Private columnOrdersDetailsOrderID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsOrderedDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnOrdersDetailsOrderNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsOrderCheckoutDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnOrdersDetailsCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsEmployeeFirstName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsEmployeeLastName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsOrderNote As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsOrderInstructions As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsProductPLUCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsItemQuantity As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsProductDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsOrderItemType As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsOrderItemNote As System.Windows.Forms.DataGridTextBoxColumn
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SearchOrderItemsDataGrid1 = New SelveDor.Components.SearchOrderItemsDataGrid
        Me.styleOrdersDetails = New System.Windows.Forms.DataGridTableStyle
        Me.columnOrdersDetailsOrderID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsOrderedDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        Me.columnOrdersDetailsOrderNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsOrderCheckoutDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        Me.columnOrdersDetailsCompanyName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsEmployeeFirstName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsEmployeeLastName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsOrderNote = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsOrderInstructions = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsProductPLUCode = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsItemQuantity = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsProductDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsOrderItemType = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsOrderItemNote = New System.Windows.Forms.DataGridTextBoxColumn
        CType(Me.SearchOrderItemsDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SearchOrderItemsDataGrid1
        '
        Me.SearchOrderItemsDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.SearchOrderItemsDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SearchOrderItemsDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.SearchOrderItemsDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SearchOrderItemsDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.SearchOrderItemsDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.SearchOrderItemsDataGrid1.CreateTableStyles = False
        Me.SearchOrderItemsDataGrid1.DataMember = ""
        Me.SearchOrderItemsDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchOrderItemsDataGrid1.FillAtStartup = False
        Me.SearchOrderItemsDataGrid1.FlatMode = True
        Me.SearchOrderItemsDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.SearchOrderItemsDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.SearchOrderItemsDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.SearchOrderItemsDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.SearchOrderItemsDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.SearchOrderItemsDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.SearchOrderItemsDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.SearchOrderItemsDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.SearchOrderItemsDataGrid1.Name = "SearchOrderItemsDataGrid1"
        Me.SearchOrderItemsDataGrid1.ParameterdteEndCheckoutDate = New Date(2009, 7, 2, 8, 26, 22, 37)
        Me.SearchOrderItemsDataGrid1.ParameterdteStartCheckoutDate = New Date(2009, 7, 2, 8, 26, 22, 37)
        Me.SearchOrderItemsDataGrid1.ParameterstrProductCode = ""
        Me.SearchOrderItemsDataGrid1.ParameterstrSearchData = ""
        Me.SearchOrderItemsDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.SearchOrderItemsDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.SearchOrderItemsDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.SearchOrderItemsDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.SearchOrderItemsDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.SearchOrderItemsDataGrid1.TabIndex = 0
        Me.SearchOrderItemsDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleOrdersDetails})
        Me.SearchOrderItemsDataGrid1.Tag = "OrdersDetails"
        '
        'styleOrdersDetails
        '
        Me.styleOrdersDetails.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleOrdersDetails.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleOrdersDetails.DataGrid = Me.SearchOrderItemsDataGrid1
        Me.styleOrdersDetails.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleOrdersDetails.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnOrdersDetailsOrderID, Me.columnOrdersDetailsOrderedDate, Me.columnOrdersDetailsOrderNo, Me.columnOrdersDetailsOrderCheckoutDate, Me.columnOrdersDetailsCompanyName, Me.columnOrdersDetailsEmployeeFirstName, Me.columnOrdersDetailsEmployeeLastName, Me.columnOrdersDetailsOrderNote, Me.columnOrdersDetailsOrderInstructions, Me.columnOrdersDetailsProductPLUCode, Me.columnOrdersDetailsItemQuantity, Me.columnOrdersDetailsProductDescription, Me.columnOrdersDetailsOrderItemType, Me.columnOrdersDetailsOrderItemNote})
        Me.styleOrdersDetails.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleOrdersDetails.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleOrdersDetails.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleOrdersDetails.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleOrdersDetails.LinkColor = System.Drawing.Color.Teal
        Me.styleOrdersDetails.MappingName = "OrdersDetails"
        Me.styleOrdersDetails.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleOrdersDetails.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        '
        'columnOrdersDetailsOrderID
        '
        Me.columnOrdersDetailsOrderID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrdersDetailsOrderID.Format = ""
        Me.columnOrdersDetailsOrderID.FormatInfo = Nothing
        Me.columnOrdersDetailsOrderID.HeaderText = "OrderID"
        Me.columnOrdersDetailsOrderID.MappingName = "OrderID"
        Me.columnOrdersDetailsOrderID.ReadOnly = True
        Me.columnOrdersDetailsOrderID.Width = 48
        '
        'columnOrdersDetailsOrderedDate
        '
        Me.columnOrdersDetailsOrderedDate.HeaderText = "Ordered"
        Me.columnOrdersDetailsOrderedDate.MappingName = "OrderedDate"
        Me.columnOrdersDetailsOrderedDate.ReadOnly = True
        Me.columnOrdersDetailsOrderedDate.RedIfInPast = False
        Me.columnOrdersDetailsOrderedDate.ShowCheckBox = False
        Me.columnOrdersDetailsOrderedDate.Width = 80
        '
        'columnOrdersDetailsOrderNo
        '
        Me.columnOrdersDetailsOrderNo.Format = ""
        Me.columnOrdersDetailsOrderNo.FormatInfo = Nothing
        Me.columnOrdersDetailsOrderNo.HeaderText = "OrderNo"
        Me.columnOrdersDetailsOrderNo.MappingName = "OrderNo"
        Me.columnOrdersDetailsOrderNo.ReadOnly = True
        Me.columnOrdersDetailsOrderNo.Width = 64
        '
        'columnOrdersDetailsOrderCheckoutDate
        '
        Me.columnOrdersDetailsOrderCheckoutDate.HeaderText = "Checkout"
        Me.columnOrdersDetailsOrderCheckoutDate.MappingName = "OrderCheckoutDate"
        Me.columnOrdersDetailsOrderCheckoutDate.ReadOnly = True
        Me.columnOrdersDetailsOrderCheckoutDate.RedIfInPast = False
        Me.columnOrdersDetailsOrderCheckoutDate.ShowCheckBox = False
        Me.columnOrdersDetailsOrderCheckoutDate.Width = 80
        '
        'columnOrdersDetailsCompanyName
        '
        Me.columnOrdersDetailsCompanyName.Format = ""
        Me.columnOrdersDetailsCompanyName.FormatInfo = Nothing
        Me.columnOrdersDetailsCompanyName.HeaderText = "Company"
        Me.columnOrdersDetailsCompanyName.MappingName = "CompanyName"
        Me.columnOrdersDetailsCompanyName.ReadOnly = True
        Me.columnOrdersDetailsCompanyName.Width = 240
        '
        'columnOrdersDetailsEmployeeFirstName
        '
        Me.columnOrdersDetailsEmployeeFirstName.Format = ""
        Me.columnOrdersDetailsEmployeeFirstName.FormatInfo = Nothing
        Me.columnOrdersDetailsEmployeeFirstName.HeaderText = "FirstName"
        Me.columnOrdersDetailsEmployeeFirstName.MappingName = "EmployeeFirstName"
        Me.columnOrdersDetailsEmployeeFirstName.ReadOnly = True
        '
        'columnOrdersDetailsEmployeeLastName
        '
        Me.columnOrdersDetailsEmployeeLastName.Format = ""
        Me.columnOrdersDetailsEmployeeLastName.FormatInfo = Nothing
        Me.columnOrdersDetailsEmployeeLastName.HeaderText = "LastName"
        Me.columnOrdersDetailsEmployeeLastName.MappingName = "EmployeeLastName"
        Me.columnOrdersDetailsEmployeeLastName.ReadOnly = True
        '
        'columnOrdersDetailsOrderNote
        '
        Me.columnOrdersDetailsOrderNote.Format = ""
        Me.columnOrdersDetailsOrderNote.FormatInfo = Nothing
        Me.columnOrdersDetailsOrderNote.HeaderText = "OrderNote"
        Me.columnOrdersDetailsOrderNote.MappingName = "OrderNote"
        Me.columnOrdersDetailsOrderNote.ReadOnly = True
        '
        'columnOrdersDetailsOrderInstructions
        '
        Me.columnOrdersDetailsOrderInstructions.Format = ""
        Me.columnOrdersDetailsOrderInstructions.FormatInfo = Nothing
        Me.columnOrdersDetailsOrderInstructions.HeaderText = "Instructions"
        Me.columnOrdersDetailsOrderInstructions.MappingName = "OrderInstructions"
        Me.columnOrdersDetailsOrderInstructions.ReadOnly = True
        '
        'columnOrdersDetailsProductPLUCode
        '
        Me.columnOrdersDetailsProductPLUCode.Format = ""
        Me.columnOrdersDetailsProductPLUCode.FormatInfo = Nothing
        Me.columnOrdersDetailsProductPLUCode.HeaderText = "PLU"
        Me.columnOrdersDetailsProductPLUCode.MappingName = "ProductPLUCode"
        Me.columnOrdersDetailsProductPLUCode.ReadOnly = True
        Me.columnOrdersDetailsProductPLUCode.Width = 64
        '
        'columnOrdersDetailsItemQuantity
        '
        Me.columnOrdersDetailsItemQuantity.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrdersDetailsItemQuantity.Format = "F2"
        Me.columnOrdersDetailsItemQuantity.FormatInfo = Nothing
        Me.columnOrdersDetailsItemQuantity.HeaderText = "QTY"
        Me.columnOrdersDetailsItemQuantity.MappingName = "ItemQuantity"
        Me.columnOrdersDetailsItemQuantity.ReadOnly = True
        Me.columnOrdersDetailsItemQuantity.Width = 48
        '
        'columnOrdersDetailsProductDescription
        '
        Me.columnOrdersDetailsProductDescription.Format = ""
        Me.columnOrdersDetailsProductDescription.FormatInfo = Nothing
        Me.columnOrdersDetailsProductDescription.HeaderText = "Product"
        Me.columnOrdersDetailsProductDescription.MappingName = "ProductDescription"
        Me.columnOrdersDetailsProductDescription.ReadOnly = True
        Me.columnOrdersDetailsProductDescription.Width = 160
        '
        'columnOrdersDetailsOrderItemType
        '
        Me.columnOrdersDetailsOrderItemType.Format = ""
        Me.columnOrdersDetailsOrderItemType.FormatInfo = Nothing
        Me.columnOrdersDetailsOrderItemType.HeaderText = "Type"
        Me.columnOrdersDetailsOrderItemType.MappingName = "OrderItemType"
        Me.columnOrdersDetailsOrderItemType.ReadOnly = True
        Me.columnOrdersDetailsOrderItemType.Width = 64
        '
        'columnOrdersDetailsOrderItemNote
        '
        Me.columnOrdersDetailsOrderItemNote.Format = ""
        Me.columnOrdersDetailsOrderItemNote.FormatInfo = Nothing
        Me.columnOrdersDetailsOrderItemNote.HeaderText = "ItemNote"
        Me.columnOrdersDetailsOrderItemNote.MappingName = "OrderItemNote"
        Me.columnOrdersDetailsOrderItemNote.ReadOnly = True
        '
        'SearchOrderItemsUserDataGrid
        '
        Me.Controls.Add(Me.SearchOrderItemsDataGrid1)
        Me.Name = "SearchOrderItemsUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        CType(Me.SearchOrderItemsDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
