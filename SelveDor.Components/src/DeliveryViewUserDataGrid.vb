Option Strict Off
Option Explicit On
Imports System.ComponentModel

''' <summary>
''' Hosts one DeliveryViewDataGrid docked to fill the control; the properties below forward to that
''' inner grid, and the Load handler decides whether it fills itself.
''' </summary>
Public Class DeliveryViewUserDataGrid

#Region " Control Generator Stuff "
    ' User code may be inserted into this code, but should not be moved or modified.

#Region "Constructors/Destructors"
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
#End Region

    ''' <summary>
    ''' Starts True to match the DefaultValue on FillAtStartup; InitializeComponent sets the inner
    ''' grid's own FillAtStartup to False, so this flag alone triggers the fill at startup.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True
#End Region

#Region "Public Properties"
    <Browsable(False)> _
    Public Overridable Property DataGrid() As DeliveryViewDataGrid
        Get
            Return Me.DeliveryViewDataGrid1
        End Get
        Set(ByVal Value As DeliveryViewDataGrid)
            Me.DeliveryViewDataGrid1 = Value
        End Set
    End Property

    <DefaultValue(True), Description("True= Fill at Startup. False= Not Fill"), Category("Deklarit Work With ")> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return Me.m_FillAtStartup
        End Get

        Set(ByVal Value As Boolean)
            Me.m_FillAtStartup = Value
        End Set
    End Property

    <Browsable(False), Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            ' Reads through the DataGrid property, so it follows whichever grid was last assigned.
            Return Me.DataGrid.DataView
        End Get
    End Property

    ''' <summary>
    ''' DefaultValue only tells the designer which value to leave out of generated code; the actual
    ''' value is held by the inner grid.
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
#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' Runs after InitializeComponent, so the columns already exist; they are set up even in design
    ''' mode, but Fill, which loads the data, is skipped there.
    ''' </summary>
    Private Sub DeliveryViewUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set Runtime Properties for Control Columns, This will make designer not scary
        SetComboBoxColumnProperties()
        ' Do not call during design mode!
        If MyBase.DesignMode = False Then
            ' If the user sets this property, fill the grid at startup
            If Me.FillAtStartup Then Me.DataGrid.Fill()
        End If
    End Sub
#End Region

#Region "Private Methods"
    Private Sub SetComboBoxColumnProperties()
        ' Short format shows only the date part; ShowCheckBox adds the picker's check box beside
        ' it.
        Me.columnDeliveryDetailsDeliveryDate.Picker.Format = DateTimePickerFormat.[Short]
        Me.columnDeliveryDetailsDeliveryDate.Picker.ShowCheckBox = True
    End Sub
#End Region

End Class
