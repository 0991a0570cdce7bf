Imports System.ComponentModel

Partial Public Class LogViewUserDataGrid
    Inherits System.Windows.Forms.UserControl

#Region "Deklarit Properties"

    ''' <summary>
    ''' Backs FillAtStartup and is read only by the Load handler; it is separate from the inner
    ''' grid's own FillAtStartup, which InitializeComponent sets to False.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    ''' <summary>
    ''' Every pass-through property below goes through this property, so assigning a different grid
    ''' redirects all of them; the new grid is not added to Controls, and styleLog stays attached to
    ''' the grid created in InitializeComponent.
    ''' </summary>
    <Browsable(False)> _
    Public Overridable Property DataGrid() As LogViewDataGrid
        Get
            Return LogViewDataGrid1
        End Get
        Set(ByVal Value As LogViewDataGrid)
            LogViewDataGrid1 = Value
        End Set
    End Property

    <Category("Deklarit Work With "), _
    Description("True= Fill at Startup. False= Not Fill"), _
    DefaultValue(True)> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property

    <Category("Deklarit Work With "), _
    Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            ' Datagrid resolves to the DataGrid property, because Visual Basic names are
            ' case-insensitive.
            Return Datagrid.DataView
        End Get
    End Property

    ''' <summary>
    ''' DefaultValue only affects designer serialization and Reset; the real value is whatever the
    ''' inner grid holds.
    ''' </summary>
    <DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            DataGrid.FillByPage = Value
        End Set
    End Property

    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            DataGrid.PageSize = Value
        End Set
    End Property

    ''' <summary>
    ''' The four Parameter properties store nothing here and forward straight to the inner grid, so
    ''' a value set before Load is in place when the startup Fill runs.
    ''' </summary>
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdteStartDate() As Date
        Get
            Return DataGrid.ParameterdteStartDate
        End Get
        Set(ByVal Value As Date)
            DataGrid.ParameterdteStartDate = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdteEndDate() As Date
        Get
            Return DataGrid.ParameterdteEndDate
        End Get
        Set(ByVal Value As Date)
            DataGrid.ParameterdteEndDate = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterintType() As Integer
        Get
            Return DataGrid.ParameterintType
        End Get
        Set(ByVal Value As Integer)
            DataGrid.ParameterintType = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrNote() As String
        Get
            Return DataGrid.ParameterstrNote
        End Get
        Set(ByVal Value As String)
            DataGrid.ParameterstrNote = Value
        End Set
    End Property

#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The picker format is applied first, then the grid is filled only at run time and only when
    ''' FillAtStartup is True; otherwise the caller must call DataGrid.Fill itself.
    ''' </summary>
    Private Sub LogViewUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetComboBoxColumnProperties()
        If Not Me.DesignMode Then
            If FillAtStartup Then
                DataGrid.Fill()
            End If
        End If
    End Sub

    Private Sub SetComboBoxColumnProperties()
        ' The custom pattern takes effect only once Format is Custom; a time of 13:05 then shows
        ' as "1:05 PM".
        columnLogfldLogDateTime.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        columnLogfldLogDateTime.Picker.Format = DateTimePickerFormat.Custom
    End Sub

End Class
