Imports System.ComponentModel

#Region " UserControl "

''' <summary>
''' This is a general purpose control that implements the common functionality that you
''' can have. Use this control has the base for any custom controls that you need to 
''' implement for your application.
''' </summary>
Partial Public Class dgOrderListRptViewUserDataGrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' This control's own startup flag, which the Load handler reads; the inner grid's own
    ''' FillAtStartup is set False in InitializeComponent, so any fill at load goes through this
    ''' flag.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    ''' <summary>
    '''  The Constructor for this control
    ''' </summary>
    Public Sub New()
        ' InitializeComponent creates OrderListRptViewDataGrid1 and attaches the Load handler,
        ' so every property below that delegates to DataGrid works only after this call has
        ' run.
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region " The Data Grid "
    ''' <summary>
    ''' Returns a reference to the BaseDataGrid that represents the Grid used by 
    ''' this control
    ''' </summary>
    <Browsable(False)> _
    Public Overridable Property DataGrid() As OrderListRptViewDataGrid
        Get
            ' FillByPage, PageSize, DataView and both date parameters all read and write
            ' through this property, so they act on whatever grid it currently holds.
            Return Me.OrderListRptViewDataGrid1
        End Get

        Set(ByVal Value As OrderListRptViewDataGrid)
            ' Only the field is replaced: the grid added to Controls and bound to
            ' styleOrdersDetails in InitializeComponent stays as it was, while the delegating
            ' properties then target the new grid.
            Me.OrderListRptViewDataGrid1 = Value
        End Set

    End Property
#End Region

#Region " FillAtStartup "
    ''' <summary>
    ''' Sets or gets the value that indicates if the grid should be filled at Load 
    ''' DEFAULT: True
    ''' </summary>
    <Category("Deklarit Work With "), _
     Description("True= Fill at Startup. False= Not Fill"), _
     DefaultValue(True)> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return Me.m_FillAtStartup
        End Get

        Set(ByVal Value As Boolean)
            ' Takes effect only if set before the Load event, because the flag is read once in
            ' the Load handler.
            Me.m_FillAtStartup = Value
        End Set

    End Property
#End Region

#Region " DataView "
    ''' <summary>
    ''' Returns the DataView used to built the grid
    ''' </summary>
    <Category("Deklarit Work With "), _
        Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            Return Me.DataGrid.DataView
        End Get

    End Property
#End Region

#Region " FillByPage & PageSize "

    ''' <summary>
    ''' Set the property to True when only the records that need to be shown are
    ''' to be Filled in the grid from the database table. When FillByPage = False, all 
    ''' records are fetched from the database
    ''' </summary>
    ''' <Summary>
    ''' The FillByPage property when set to True fetches only the records that need to
    ''' shown, when FillByPage = False, all records are fetched from the 
    ''' database (server). 
    ''' You can change your records fetching mechanism by setting this property to True 
    ''' or False. 
    ''' DEFAULT: True
    ''' </Summary>
    <DefaultValue(True)> Public Overridable Property FillByPage() As Boolean
        Get
            ' The value lives on the grid, not in this control; the DefaultValue(True)
            ' attribute only guides designer serialization and assigns nothing.
            Return Me.DataGrid.FillByPage
        End Get

        Set(ByVal Value As Boolean)
            Me.DataGrid.FillByPage = Value
        End Set

    End Property


    ''' <summary>
    ''' PageSize is the number of records that are displayed in the grid at a time.
    ''' when FillByPage is set the True,=only ' PageSize -number of records are fetched 
    ''' from the database
    ''' </summary>
    ''' <Summary>
    ''' DEFAULT = 60 
    '''  </Summary>
    <DefaultValue(60)> Public Overridable Property PageSize() As Integer
        Get
            Return Me.DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            ' Stored on the grid as well; the DefaultValue(60) attribute does not set 60, so
            ' the grid's own initial value is what applies until this is assigned.
            Me.DataGrid.PageSize = Value
        End Set
    End Property
#End Region

#Region " DataProvider Parameters "

    ''' <summary>
    ''' Determines the ParameterdtStartOrderDate parameter
    ''' for the dataprovider
    ''' </summary>
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdtStartOrderDate() As Date
        Get
            ' The start of the order-date range passed to the grid's data provider; this
            ' control does not check it against the end date.
            Return Me.DataGrid.ParameterdtStartOrderDate
        End Get

        Set(ByVal Value As Date)
            ' To filter the startup fill, assign this before Load runs, since Load calls Fill
            ' immediately when FillAtStartup is True.
            Me.DataGrid.ParameterdtStartOrderDate = Value
        End Set

    End Property


    ''' <summary>
    ''' Determines the ParameterdtEndOrderDate parameter
    ''' for the dataprovider
    ''' </summary>
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdtEndOrderDate() As Date
        Get
            Return Me.DataGrid.ParameterdtEndOrderDate
        End Get

        Set(ByVal Value As Date)
            ' Together with the start date, this is passed on to the grid unchanged.
            Me.DataGrid.ParameterdtEndOrderDate = Value
        End Set

    End Property


#End Region

#Region " Methods "


    ''' <summary>
    ''' Is called when the user control loads.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dgOrderListRptViewUserDataGrid_Load(ByVal sender As Object, _
                                             ByVal e As System.EventArgs)

        ' Runs even in design mode, so the designer also shows the custom date format; it
        ' comes before Fill so the columns are configured before any rows arrive.
        Me.SetComboBoxColumnProperties()
        ' Keeps the designer from calling Fill, and with it the data provider, while the
        ' control is being edited.
        If Me.DesignMode = False Then
            ' Fill the Grid At Startup
            If Me.FillAtStartup Then Me.DataGrid.Fill()
        End If
    End Sub

    ''' <summary>
    ''' Sets the display properties of the date picker columns.
    ''' </summary>
    Private Sub SetComboBoxColumnProperties()
        ' You probably would need to change the code below, depending on the
        ' the datatype of the column	
        Me.columnOrdersDetailsOrderedDate.Picker.CustomFormat = "d/MM/yyyy"
        ' CustomFormat is used only when Format is Custom, so both settings are needed; the
        ' pattern gives the day without a leading zero, a two-digit month and a four-digit
        ' year.
        Me.columnOrdersDetailsOrderedDate.Picker.Format = DateTimePickerFormat.Custom
        ' Shows a check box beside the date in the picker, so a value can be shown as
        ' unchecked.
        Me.columnOrdersDetailsOrderedDate.Picker.ShowCheckBox = True

        ' The hidden (width 0) checkout date column gets the same picker settings, so its
        ' display matches the order date if it is ever made visible.
        Me.columnOrdersDetailsOrderCheckoutDate.Picker.CustomFormat = "d/MM/yyyy"
        Me.columnOrdersDetailsOrderCheckoutDate.Picker.Format = DateTimePickerFormat.Custom
        Me.columnOrdersDetailsOrderCheckoutDate.Picker.ShowCheckBox = True

    End Sub

#End Region

End Class

#End Region
