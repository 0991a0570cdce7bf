Partial Public Class dgCompanyContactUserDataGrid

    ''' <summary>
    ''' Backing field for FillAtStartup, kept on this control rather than on the inner grid. It is
    ''' read only in the Load handler, so changing it after Load has no effect.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    ''' <summary>
    ''' InitializeComponent builds the grid, its table style and columns, and attaches the Load
    ''' handler.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataGrid() as CompanyContactDataGrid
    Get
        Return CompanyContactDataGrid1
    End Get
    Set (ByVal Value As CompanyContactDataGrid)
        ' This swaps the reference only. The new grid is not added to Controls and does not get
        ' the table style built in InitializeComponent.
        CompanyContactDataGrid1 = Value
    End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With "), _
    System.ComponentModel.Description("True= Fill at Startup. False= Not Fill"), _
    System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillAtStartup() as Boolean
    Get
        Return m_FillAtStartup
    End Get
    Set (ByVal Value As Boolean)

        m_FillAtStartup = Value
    End Set
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() as System.Data.DataView
    Get
        ' This and the properties below store nothing here. Each reads or writes whatever grid
        ' DataGrid holds at that moment.
        Return DataGrid.DataView
    End Get
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillByPage() as Boolean
    Get
        Return Me.DataGrid.FillByPage
    End Get
    Set (ByVal Value As Boolean)

        Me.DataGrid.FillByPage = Value
    End Set
    End Property

    <System.ComponentModel.DefaultValue(60)> _
    Public Overridable Property PageSize() as Integer
    Get
        Return Me.DataGrid.PageSize
    End Get
    Set (ByVal Value As Integer)

        Me.DataGrid.PageSize = Value
    End Set
    End Property

    <System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter)), _
    System.ComponentModel.Category("Deklarit Work With "), _
    System.ComponentModel.DefaultValue("Fill")> _
    Public Overridable Property FillMethod() as String
    Get
        Return Me.DataGrid.FillMethod
    End Get
    Set (ByVal Value As String)

        Me.DataGrid.FillMethod = Value
    End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByCompanyIDcompanyID() as Integer
    Get
        Return Me.DataGrid.FillByCompanyIDcompanyID
    End Get
    Set (ByVal Value As Integer)

        Me.DataGrid.FillByCompanyIDcompanyID = Value
    End Set
    End Property

	Private Sub CompanyContactUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' The picker format is applied before the DesignMode check, so the date column is set up
		' in the designer as well as at run time.
		SetComboBoxColumnProperties()
        'Do not fill when in Designer otherwise error
        If Not DesignMode Then
            If Me.FillAtStartup Then
                ' Loads rows through the inner grid, which uses the FillMethod, FillByPage and
                ' PageSize values already forwarded to it.
                Me.DataGrid.Fill()
            End If
        End If

    End Sub

    Private Sub SetComboBoxColumnProperties()

        ' Day without a leading zero, two-digit month, four-digit year, then 12-hour time with
        ' AM/PM.
        columnCompanyContactCompanyContactAnotherCallDateTime.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        ' CustomFormat takes effect only while Format is Custom, so both lines are needed.
        columnCompanyContactCompanyContactAnotherCallDateTime.Picker.Format = DateTimePickerFormat.Custom
        columnCompanyContactCompanyContactAnotherCallDateTime.Picker.ShowCheckBox = True

    End Sub
End Class
