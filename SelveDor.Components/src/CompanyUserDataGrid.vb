Option Strict On
Option Explicit On
Imports System.ComponentModel

Partial Public Class CompanyUserDataGrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Only the Load handler reads this flag. The designer sets the inner grid's own FillAtStartup
    ''' to False, so this flag alone decides whether rows load when the control first appears.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Every forwarding property below reaches the inner grid through this property, so a grid
    ''' assigned here is the one they then read and change.
    ''' </summary>
    <Browsable(False)> _
    Public Overridable Property [DataGrid]() As CompanyDataGrid
        Get
            Return Me.CompanyDataGrid1
        End Get
        Set(ByVal value As CompanyDataGrid)
            Me.CompanyDataGrid1 = value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue only tells the designer when it can skip serializing the value; the starting
    ''' True comes from the field initializer.
    ''' </summary>
    <Category("Deklarit Work With "), DefaultValue(True), _
        Description("True= Fill at Startup. False= Not Fill")> _
        Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property
    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            Return Me.DataGrid.DataView
        End Get
    End Property

    ''' <summary>
    ''' As with FillAtStartup, DefaultValue sets nothing. The stored value lives on the inner grid.
    ''' </summary>
    <DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return Me.DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            Me.DataGrid.FillByPage = Value
        End Set
    End Property
    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return Me.DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.PageSize = Value
        End Set
    End Property

    ''' <summary>
    ''' The type converter supplies the list of fill method names shown in the designer; the chosen
    ''' string is passed to the inner grid unchanged.
    ''' </summary>
    <Category("Deklarit Work With "), DefaultValue("Fill"), TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
    Public Overridable Property FillMethod() As String
        Get
            Return Me.DataGrid.FillMethod
        End Get
        Set(ByVal Value As String)
            Me.DataGrid.FillMethod = Value
        End Set
    End Property


    ''' <summary>
    ''' The four filter values are stored on the inner grid only. The only fill this control calls
    ''' itself is Fill at load.
    ''' </summary>
    <Category("Deklarit Work With ")> _
    Public Overridable Property [FillByGroupIDgroupID]() As Integer
        Get
            Return Me.DataGrid.FillByGroupIDgroupID
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.FillByGroupIDgroupID = Value
        End Set
    End Property
    <Category("Deklarit Work With ")> _
    Public Overridable Property [FillByCompanyTypeIDcompanyTypeID]() As Short
        Get
            Return Me.DataGrid.FillByCompanyTypeIDcompanyTypeID
        End Get
        Set(ByVal Value As Short)
            Me.DataGrid.FillByCompanyTypeIDcompanyTypeID = Value
        End Set
    End Property
    <Category("Deklarit Work With ")> _
    Public Overridable Property [FillByStateIDstateID]() As Integer
        Get
            Return Me.DataGrid.FillByStateIDstateID
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.FillByStateIDstateID = Value
        End Set
    End Property
    <Category("Deklarit Work With ")> _
    Public Overridable Property [FillBySuburbIDsuburbID]() As Integer
        Get
            Return Me.DataGrid.FillBySuburbIDsuburbID
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.FillBySuburbIDsuburbID = Value
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent attaches this handler, so it runs when the control first loads.
    ''' </summary>
    Private Sub CompanyUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Picker formats are applied before any fill, in the designer as well as at run time.
        SetComboBoxColumnProperties()
        ' Skipped in the designer, so no data is loaded while a form is being designed.
        If Not Me.DesignMode Then
            If Me.FillAtStartup Then
                Me.DataGrid.Fill()
            End If
        End If
    End Sub
    Private Sub SetComboBoxColumnProperties()
        ' Shows the day without a leading zero, a two-digit month, a four-digit year and a 12-hour
        ' time with AM or PM. Setting Format to Custom is what makes CustomFormat take effect.
        Me.columnCompanyCompanyEditDate.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        Me.columnCompanyCompanyEditDate.Picker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        ' ShowCheckBox puts a check box on the picker, so the user can leave the value unchecked.
        Me.columnCompanyCompanyEditDate.Picker.ShowCheckBox = True
        ' The standing order date uses the system short date format, with no time part.
        Me.columnCompanyCompanyStandingOrderNoDate.Picker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.columnCompanyCompanyStandingOrderNoDate.Picker.ShowCheckBox = True

    End Sub

End Class
