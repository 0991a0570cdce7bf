Public Class DailyExtraCallUserDataGrid

    ''' <summary>
    ''' Defaults to True and is read only in the Load handler; the inner grid is set up with its own
    ''' startup fill turned off, so this flag alone decides whether rows load when the control
    ''' appears.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataGrid() As DailyExtraCallDataGrid
        Get
            ' Every pass-through property below reads and writes the inner grid through this
            ' property.
            Return DailyExtraCallDataGrid1
        End Get
        Set(ByVal Value As DailyExtraCallDataGrid)
            DailyExtraCallDataGrid1 = Value
        End Set
    End Property

    <System.ComponentModel.Description("True= Fill at Startup. False= Not Fill"), _
    System.ComponentModel.Category("Deklarit Work With "), _
    System.ComponentModel.DefaultValue(True)> Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.Category("Deklarit Work With ")> Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            Return DataGrid.DataView
        End Get
    End Property

    ''' <summary>
    ''' The DefaultValue attribute only tells the designer which value to leave out of generated
    ''' code; the actual paging setting is stored in the inner grid.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> Public Overridable Property FillByPage() As Boolean
        Get
            Return DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            DataGrid.FillByPage = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(60)> Public Overridable Property PageSize() As Integer
        Get
            Return DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            DataGrid.PageSize = Value
        End Set
    End Property


    ''' <summary>
    ''' Start and end of the call date range go straight to the inner grid's data provider, so they
    ''' must be set before Load for the startup fill to use them.
    ''' </summary>
    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> Public Overridable Property ParameterdtCallDateTimeStart() As Date
        Get
            Return DataGrid.ParameterdtCallDateTimeStart
        End Get
        Set(ByVal Value As Date)
            DataGrid.ParameterdtCallDateTimeStart = Value
        End Set
    End Property
    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> Public Overridable Property ParameterdtCallDateTimeEnd() As Date
        Get
            Return DataGrid.ParameterdtCallDateTimeEnd
        End Get
        Set(ByVal Value As Date)
            DataGrid.ParameterdtCallDateTimeEnd = Value
        End Set
    End Property

    Private Sub DailyExtraCallUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The picker is formatted before any fill, so rows are shown in the custom date format
        ' from the first display.
        Call SetComboBoxColumnProperties()
        ' In the designer, DesignMode is True, which keeps the control from querying data while it
        ' is being laid out on a form.
        If Not Me.DesignMode Then
            If FillAtStartup Then DataGrid.Fill()
        End If
    End Sub

    Private Sub SetComboBoxColumnProperties()

        'Column New Call Date
        columnCompanyContactCompanyContactAnotherCallDateTime.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        ' CustomFormat only takes effect once Format is Custom; the pattern shows the day without
        ' a leading zero, a two-digit month, and 12-hour time with AM/PM.
        columnCompanyContactCompanyContactAnotherCallDateTime.Picker.Format = DateTimePickerFormat.Custom
        columnCompanyContactCompanyContactAnotherCallDateTime.Picker.ShowCheckBox = True

    End Sub

End Class
