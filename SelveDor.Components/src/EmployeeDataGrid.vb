Partial Public Class EmployeeDataGrid

    ''' <summary>
    ''' The dataset the grid shows. Fill clears it and both Fill and ReFill load into it. The
    ''' constructor builds the grid's DataView over its Employee table.
    ''' </summary>
    Protected dsEmployeeDataSet1 As RALBETO.EmployeeDataSet
    ''' <summary>
    ''' The adapter comes from the shared factory. It is set in the constructor and fetched
    ''' again on every Fill, so ReFill uses whichever adapter the last Fill obtained.
    ''' </summary>
    Protected daEmployeeDataAdapter1 As RALBETO.IEmployeeDataAdapter
    Protected dv1 As DataView
    ''' <summary>
    ''' "Fill" loads through the adapter directly. Any other value is resolved by reflection on
    ''' the adapter's type, so it must match a method name there.
    ''' </summary>
    Protected m_FillMethod As String = "Fill"
    ''' <summary>
    ''' Holds the value paired with the FillBySecurityLevelID choice. This class only stores it
    ''' and exposes it through the matching property.
    ''' </summary>
    Protected m_FillBySecurityLevelIDsecurityLevelID As Integer
    Protected m_FillByEmployeePositionIDemployeePositionID As Integer
    Protected m_FillByPage As Boolean = True
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Row offset of the last page loaded. Fill resets it to 0 and each bottom-of-scroll
    ''' step that loads rows adds PageSize, so with 60 it runs 0, 60, 120.
    ''' </summary>
    Protected m_StartRow As Integer = 0

    Public Sub New()
        MyBase.New()

        'validate configuration
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then
            ' Provider is Shared, so installing the default here affects every other grid and
            ' adapter that reads it afterwards.
            RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory
        End If

        If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
            daEmployeeDataAdapter1 = RALBETO.DataAdapterFactory.GetEmployeeDataAdapter
        End If

        dsEmployeeDataSet1 = New RALBETO.EmployeeDataSet
        dv1 = New DataView
        ' The grid binds to a view over the Employee table, not to the dataset. The table name
        ' is what the table style's MappingName "Employee" must match.
        dv1.Table = dsEmployeeDataSet1.Employee
        Me.DataSource = dv1

        Me.SetGridProperties(daEmployeeDataAdapter1, dsEmployeeDataSet1)

        ' Every name other than "Fill" must begin with "FillBy". Fill cuts those six
        ' characters off to build the paged method name, and the full name must exist on the
        ' adapter for the non-paged path.
        Dim aFillMethods As String() = {"Fill", "FillBySecurityLevelID", "FillByEmployeePositionID"}
        myFillMethods = New System.ComponentModel.TypeConverter.StandardValuesCollection(aFillMethods)

        ' Scrolling drives paging: the handler asks for the next page when the thumb reaches
        ' the bottom.
        AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged

    End Sub

    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property DataSet() As RALBETO.EmployeeDataSet
        Get
            Return dsEmployeeDataSet1
        End Get
        Set(ByVal Value As RALBETO.EmployeeDataSet)
            dsEmployeeDataSet1 = Value
            dv1.Table = dsEmployeeDataSet1.Employee
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
Public Overridable ReadOnly Property DataAdapter() As RALBETO.IEmployeeDataAdapter
        Get
            Return daEmployeeDataAdapter1
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return dv1
        End Get
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return m_FillByPage
        End Get
        Set(ByVal Value As Boolean)
            m_FillByPage = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return m_PageSize
        End Get
        Set(ByVal Value As Integer)
            m_PageSize = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.DefaultValue("Fill")> _
    <System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
    Public Overridable Property FillMethod() As String
        Get
            Return m_FillMethod
        End Get
        Set(ByVal Value As String)
            m_FillMethod = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
Public Overridable Property FillBySecurityLevelIDsecurityLevelID() As Integer
        Get
            Return m_FillBySecurityLevelIDsecurityLevelID
        End Get
        Set(ByVal Value As Integer)
            m_FillBySecurityLevelIDsecurityLevelID = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
Public Overridable Property FillByEmployeePositionIDemployeePositionID() As Integer
        Get
            Return m_FillByEmployeePositionIDemployeePositionID
        End Get
        Set(ByVal Value As Integer)
            m_FillByEmployeePositionIDemployeePositionID = Value
        End Set
    End Property

    ''' <summary>
    ''' Skipped in design mode, so the designer neither builds styles nor loads data. Styles are
    ''' set up before the first load.
    ''' </summary>
    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()

        If Not DesignMode Then
            CreateGridTablesStyles()
            myLoadData()
        End If
    End Sub

    Public Sub CreateGridTablesStyles()
        ' When CreateTableStyles is off, the grid keeps whatever table styles it already has.
        If CreateTableStyles Then
            SetDataGridStyle(Me)
        End If
    End Sub

    Overridable Sub myLoadData()
        ' With FillAtStartup off, no rows appear until a caller invokes Fill.
        If FillAtStartup Then
            Fill()
        End If
    End Sub

    ''' <summary>
    ''' Starts over: clears loaded rows, resets the offset, then loads the first page, or all
    ''' rows when FillByPage is False, using the method named by FillMethod. Only
    ''' Deklarit.Exception is caught and shown; any other exception reaches the caller.
    ''' </summary>
    Public Overridable Sub Fill()
        Try

            'validate configuration
            If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
                ' Read again on each Fill so that a provider installed after construction
                ' takes effect.
                daEmployeeDataAdapter1 = RALBETO.DataAdapterFactory.GetEmployeeDataAdapter
            End If

            ' Clearing first keeps a repeated Fill from mixing old rows with the new first
            ' page.
            dsEmployeeDataSet1.Clear()
            m_StartRow = 0

            If FillByPage Then
                If FillMethod = "Fill" Then
                    daEmployeeDataAdapter1.FillPage(dsEmployeeDataSet1, 0, PageSize)
                Else
                    ' Builds the paged variant name: for "FillBySecurityLevelID", Substring(6)
                    ' drops "FillBy" and the lookup is for "FillPageBySecurityLevelID". The
                    ' result, possibly Nothing if no such public method exists, goes to
                    ' InvokeFillByMethod with offset 0 and PageSize.
                    Dim meth As System.Reflection.MethodInfo = daEmployeeDataAdapter1.GetType().GetMethod("FillPageBy" + FillMethod.Substring(6))
                    InvokeFillByMethod(FillMethod, daEmployeeDataAdapter1, dsEmployeeDataSet1, meth, 0, PageSize)
                End If

            Else
                If FillMethod = "Fill" Then
                    daEmployeeDataAdapter1.Fill(dsEmployeeDataSet1)
                Else
                    ' The non-paged path looks up the FillMethod name unchanged, for example
                    ' "FillByEmployeePositionID".
                    Dim meth As System.Reflection.MethodInfo = daEmployeeDataAdapter1.GetType().GetMethod(FillMethod)

                    InvokeFillByMethod(FillMethod, daEmployeeDataAdapter1, dsEmployeeDataSet1, meth)
                End If
            End If


        Catch Excep As Deklarit.Exception
            ShowMessage(Excep.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads one page from startRow into the current dataset without clearing it, so earlier
    ''' pages stay loaded. Unlike Fill it does not fetch the adapter again, and it does nothing
    ''' when FillByPage is False.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try

            If FillByPage Then
                If FillMethod = "Fill" Then
                    daEmployeeDataAdapter1.FillPage(dsEmployeeDataSet1, startRow, PageSize)
                Else
                    Dim meth As System.Reflection.MethodInfo = daEmployeeDataAdapter1.GetType().GetMethod("FillPageBy" + FillMethod.Substring(6))

                    InvokeFillByMethod(FillMethod, daEmployeeDataAdapter1, dsEmployeeDataSet1, meth, startRow, PageSize)
                End If
            End If

        Catch Excep As Deklarit.Exception
            ShowMessage(Excep.Message)
        End Try
    End Sub

    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Reacts only to a scrollbar whose exact type is VScrollBar.
        If sender.GetType.Equals(GetType(VScrollBar)) Then
            Dim vsc As ScrollBar = CType(sender, ScrollBar)
            Dim currentValue As Integer = vsc.Value
            ' Bottom test: with Maximum 100 and LargeChange 20, Value 80 gives 100 >= 100 and
            ' loads the next page, while Value 79 gives 99 and does not.
            If vsc.Value + vsc.LargeChange >= vsc.Maximum Then
                ' The call asks for the page after the offset, so the first bottom hit asks for
                ' rows from 60 on when PageSize is 60. The offset advances only when that page
                ' brought rows.
                Dim loadedRows As Integer = dsEmployeeDataSet1.Employee.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsEmployeeDataSet1.Employee.Rows.Count > loadedRows Then
                    m_StartRow = m_StartRow + m_PageSize
                End If
            End If
            ' Loading rows changes the scroll range. Writing back the saved value puts the
            ' thumb back where the user left it.
            vsc.Value = currentValue

        End If

    End Sub

    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)

        ' A style is built only when none exists, so table styles added in the designer or by
        ' a caller are kept.
        If Me.TableStyles.Count = 0 Then

            Me.TableStyles.Clear()
            Me.TableStyles.Add(GetTableStyleEmployee(dataGrid1))
        End If

    End Sub

    ''' <summary>
    ''' Each MappingName must equal a column name in the Employee table. Once this style
    ''' applies, the grid shows only the columns listed here, in this order, with fixed pixel
    ''' widths.
    ''' </summary>
    Private Function GetTableStyleEmployee(ByVal dataGrid As DataGrid) As DataGridTableStyle
        Dim tmpDataGridTableStyle As DataGridTableStyle = New DataGridTableStyle
        tmpDataGridTableStyle.MappingName = "Employee"

        Dim tmpColumnStyle As DataGridColumnStyle = Nothing

        tmpColumnStyle = New DataGridTextBoxColumn
        tmpColumnStyle.HeaderText = "Employee First Name"
        tmpColumnStyle.MappingName = "EmployeeFirstName"
        tmpColumnStyle.ReadOnly = False
        tmpColumnStyle.Width = 450
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        tmpColumnStyle.HeaderText = "Employee Last Name"
        tmpColumnStyle.MappingName = "EmployeeLastName"
        tmpColumnStyle.ReadOnly = False
        tmpColumnStyle.Width = 450
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        tmpColumnStyle.HeaderText = "Employee Phone"
        tmpColumnStyle.MappingName = "EmployeePhone"
        tmpColumnStyle.ReadOnly = False
        tmpColumnStyle.Width = 135
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        CType(tmpColumnStyle, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        tmpColumnStyle.HeaderText = "Employee Position ID"
        tmpColumnStyle.MappingName = "EmployeePositionID"
        ' The position ID is editable while the EmployeePosition text beside it is read-only.
        ' The same pairing is used for the security level columns below.
        tmpColumnStyle.ReadOnly = False
        tmpColumnStyle.Width = 180
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        tmpColumnStyle.HeaderText = "Employee Position"
        tmpColumnStyle.MappingName = "EmployeePosition"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 450
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        tmpColumnStyle.HeaderText = "Employee Note"
        tmpColumnStyle.MappingName = "EmployeeNote"
        tmpColumnStyle.ReadOnly = False
        tmpColumnStyle.Width = 450
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        ' The header text differs from the data column; EmployeeDomainUser is the name the
        ' table must contain.
        tmpColumnStyle.HeaderText = "Employee Domain Name"
        tmpColumnStyle.MappingName = "EmployeeDomainUser"
        tmpColumnStyle.ReadOnly = False
        tmpColumnStyle.Width = 450
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        CType(tmpColumnStyle, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        tmpColumnStyle.HeaderText = "Security Level ID"
        tmpColumnStyle.MappingName = "SecurityLevelID"
        tmpColumnStyle.ReadOnly = False
        tmpColumnStyle.Width = 153
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        tmpColumnStyle.HeaderText = "Security Level Description"
        tmpColumnStyle.MappingName = "SecurityLevelDescription"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 450
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        ' Bool columns draw a check box instead of text.
        tmpColumnStyle = New DataGridBoolColumn
        tmpColumnStyle.HeaderText = "Employee Master"
        tmpColumnStyle.MappingName = "EmployeeMaster"
        tmpColumnStyle.ReadOnly = False
        tmpColumnStyle.Width = 135
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridBoolColumn
        tmpColumnStyle.HeaderText = "Employee Inactive"
        tmpColumnStyle.MappingName = "EmployeeInactive"
        tmpColumnStyle.ReadOnly = False
        tmpColumnStyle.Width = 153
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        ' Appearance is copied from the grid once, when the style is built. Later changes to
        ' the grid's colors or fonts do not reach this style.
        tmpDataGridTableStyle.AlternatingBackColor = dataGrid.AlternatingBackColor
        tmpDataGridTableStyle.BackColor = dataGrid.BackColor
        tmpDataGridTableStyle.ForeColor = dataGrid.ForeColor
        tmpDataGridTableStyle.GridLineColor = dataGrid.GridLineColor
        tmpDataGridTableStyle.HeaderBackColor = dataGrid.HeaderBackColor
        tmpDataGridTableStyle.HeaderFont = dataGrid.HeaderFont
        tmpDataGridTableStyle.HeaderForeColor = dataGrid.HeaderForeColor
        tmpDataGridTableStyle.LinkColor = dataGrid.LinkColor
        tmpDataGridTableStyle.SelectionBackColor = dataGrid.SelectionBackColor
        tmpDataGridTableStyle.SelectionForeColor = dataGrid.SelectionForeColor
        tmpDataGridTableStyle.AllowSorting = dataGrid.AllowSorting
        tmpDataGridTableStyle.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
        tmpDataGridTableStyle.GridLineStyle = dataGrid.GridLineStyle
        ' A read-only grid makes the whole table style read-only, so no cell can be edited
        ' whatever the per-column ReadOnly settings above say.
        tmpDataGridTableStyle.ReadOnly = dataGrid.ReadOnly
        tmpDataGridTableStyle.RowHeadersVisible = dataGrid.RowHeadersVisible

        Return tmpDataGridTableStyle
    End Function

End Class
