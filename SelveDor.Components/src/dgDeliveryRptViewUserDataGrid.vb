Partial Public Class dgDeliveryRptViewUserDataGrid
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub


    ''' <summary>
    ''' Runs once the control is first shown. The inner grid's own FillAtStartup is set False in
    ''' InitializeComponent, so this control's FillAtStartup alone decides whether rows load at
    ''' start-up.
    ''' </summary>
    Private Sub dgDeliveryRptViewUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' This runs before the design-mode check, so the picker format also applies inside the
        ' designer.
        SetComboBoxColumnProperties()
        'To load the data only if not design mode
        If Not Me.DesignMode Then

            'Load the data at startup depends on the property FillAtstartup
            If FillAtStartup Then
                ' Rows load with whatever Parameter values the inner grid holds at this moment.
                ' Nothing here fills again, so a host that sets those values later has to call
                ' DataGrid.Fill itself.
                Me.DataGrid.Fill()
            End If
        End If


    End Sub
    'Set ComboBoxColumn properties
    Private Sub SetComboBoxColumnProperties()

        Me.columnDeliveryDetailsDeliveryDate.Picker.Format = DateTimePickerFormat.[Short]
        ' Shows a check box in the picker, which a standard DateTimePicker uses to mark that no
        ' date is chosen.
        Me.columnDeliveryDetailsDeliveryDate.Picker.ShowCheckBox = True


    End Sub


#Region " DataGrid Properties "


    'DataGrid property
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataGrid() As DeliveryRptViewDataGrid
        Get
            ' Every other property reads through this field, so each of them follows whichever
            ' grid it holds.
            Return Me.DeliveryRptViewDataGrid1
        End Get
        Set(ByVal Value As DeliveryRptViewDataGrid)
            ' Only the field changes. The grid added to Controls and the table style bound in
            ' InitializeComponent stay with the old instance.
            Me.DeliveryRptViewDataGrid1 = Value
        End Set
    End Property


    ''' <summary>
    ''' Starts True to match the DefaultValue attribute, so the designer writes the property out
    ''' only when it is turned off.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True
    <System.ComponentModel.DefaultValue(True)> _
<System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> _
    <System.ComponentModel.Category("Deklarit Work With ")> _
 Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property


    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As Data.DataView
        Get
            Return Me.DataGrid.DataView
        End Get
    End Property


    ''' <summary>
    ''' There is no local field: the inner grid keeps the value, and the attribute only guides the
    ''' designer.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return Me.DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            Me.DataGrid.FillByPage = Value
        End Set
    End Property


    <System.ComponentModel.DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return Me.DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.PageSize = Value
        End Set
    End Property


#End Region

#Region " DeKlarit Data Provider Parameters "


    ''' <summary>
    ''' The four Parameter properties only forward to the inner grid and store nothing here.
    ''' </summary>
    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrDriverFirstName() As String
        Get
            Return Me.DataGrid.ParameterstrDriverFirstName
        End Get
        Set(ByVal Value As String)
            Me.DataGrid.ParameterstrDriverFirstName = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrDriverLastName() As String
        Get
            Return Me.DataGrid.ParameterstrDriverLastName
        End Get
        Set(ByVal Value As String)
            Me.DataGrid.ParameterstrDriverLastName = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrCarPlate() As String
        Get
            Return Me.DataGrid.ParameterstrCarPlate
        End Get
        Set(ByVal Value As String)
            Me.DataGrid.ParameterstrCarPlate = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdtDeliveryDate() As Date
        Get
            Return Me.DataGrid.ParameterdtDeliveryDate
        End Get
        Set(ByVal Value As Date)
            Me.DataGrid.ParameterdtDeliveryDate = Value
        End Set
    End Property


#End Region

End Class
