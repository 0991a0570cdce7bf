Option Strict On
Option Explicit On

Imports System.ComponentModel

Partial Public Class OrderViewUserDataGrid
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Backing field for FillAtStartup. It starts True to match the property's
    ''' DefaultValueAttribute, so the designer only writes a False setting. It is read only by
    ''' the Load handler, so changing it after Load has no effect.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

#Region " Constructors "
    ''' <summary>
    ''' InitializeComponent builds the embedded grid, its single table style and all column
    ''' styles. It also sets the embedded grid's own FillAtStartup to False, which leaves the
    ''' first fill to this control's Load handler.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
#End Region

#Region " DataGrid Property "
    ''' <summary>
    ''' The embedded grid that every pass-through property below reads and writes. Setting it
    ''' only swaps the field: the grid added to Controls by InitializeComponent stays on screen,
    ''' and later property calls and Fill go to the new grid.
    ''' </summary>
    <Browsable(False)> _
    Public Overridable Property [DataGrid]() As OrderViewDataGrid
        Get
            Return Me.OrderViewDataGrid1
        End Get
        Set(ByVal Value As OrderViewDataGrid)
            Me.OrderViewDataGrid1 = Value
        End Set
    End Property
#End Region

#Region "Work With Category"
    ''' <summary>
    ''' Decides whether Load calls Fill on the embedded grid. Set it to False when the host must
    ''' assign filter parameters first and fill later.
    ''' </summary>
    <Category("Deklarit Work With "), Description("True= Fill at Startup. False= Not Fill"), _
                DefaultValueAttribute(True)> Public Overridable Property FillAtStartup() As Boolean
        Get
            Return Me.m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            Me.m_FillAtStartup = Value
        End Set
    End Property

#End Region

#Region "GRID PROPERTIES"
    ''' <summary>
    ''' Returns the embedded grid's DataView as is. It is hidden from the property window
    ''' because it only has meaning once data is loaded.
    ''' </summary>
    <Category("Deklarit Work With "), Browsable(False)> Public Overridable ReadOnly Property [DataView]() As System.Data.DataView
        Get
            Return Me.DataGrid.DataView
        End Get
    End Property

    ''' <summary>
    ''' Forwards to the embedded grid. The DefaultValue attributes here and on PageSize only
    ''' tell the designer which value not to serialize; they do not set the grid's value.
    ''' </summary>
    <DefaultValue(True)> Public Overridable Property [FillByPage]() As Boolean
        Get
            Return Me.DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            Me.DataGrid.FillByPage = Value
        End Set
    End Property

    ''' <summary>
    ''' Forwards to the embedded grid; pairs with FillByPage.
    ''' </summary>
    <DefaultValue(60)> Public Overridable Property [PageSize]() As Integer
        Get
            Return Me.DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.PageSize = Value
        End Set
    End Property
#End Region

#Region "MasterFilters"
    ''' <summary>
    ''' Each filter property in this region stores nothing here and forwards to the same-named
    ''' property on the embedded grid. A value set before Load is therefore already on the grid
    ''' when Load calls Fill. InitializeComponent gives each one a zero, empty-string or False
    ''' starting value.
    ''' </summary>
    <Category("DeKlarit Data Provider Parameters")> Public Overridable Property [ParameterintOrdersLocationID]() As Short
        Get
            Return Me.DataGrid.ParameterintOrdersLocationID
        End Get
        Set(ByVal Value As Short)
            Me.DataGrid.ParameterintOrdersLocationID = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> Public Overridable Property [ParameterlngOrderID]() As Integer
        Get
            Return Me.DataGrid.ParameterlngOrderID
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.ParameterlngOrderID = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> Public Overridable Property [ParameterstrOrderNo]() As String
        Get
            Return Me.DataGrid.ParameterstrOrderNo
        End Get
        Set(ByVal Value As String)
            Me.DataGrid.ParameterstrOrderNo = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> Public Overridable Property [ParameterstrCompanyName]() As String
        Get
            Return Me.DataGrid.ParameterstrCompanyName
        End Get
        Set(ByVal Value As String)
            Me.DataGrid.ParameterstrCompanyName = Value
        End Set
    End Property

    ''' <summary>
    ''' Start and end checkout dates are independent properties. Nothing here checks that the
    ''' start is not after the end.
    ''' </summary>
    <Category("DeKlarit Data Provider Parameters")> Public Overridable Property [ParameterdteStartCheckoutDate]() As System.DateTime
        Get
            Return Me.DataGrid.ParameterdteStartCheckoutDate
        End Get
        Set(ByVal Value As System.DateTime)
            Me.DataGrid.ParameterdteStartCheckoutDate = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> Public Overridable Property [ParameterdteEndCheckoutDate]() As System.DateTime
        Get
            Return Me.DataGrid.ParameterdteEndCheckoutDate
        End Get
        Set(ByVal Value As System.DateTime)
            Me.DataGrid.ParameterdteEndCheckoutDate = Value
        End Set
    End Property

    ''' <summary>
    ''' The status flags that follow are plain Booleans on the grid. InitializeComponent sets
    ''' all of them to False.
    ''' </summary>
    <Category("DeKlarit Data Provider Parameters")> Public Overridable Property [ParameterblnUnpackaged]() As Boolean
        Get
            Return Me.DataGrid.ParameterblnUnpackaged
        End Get
        Set(ByVal Value As Boolean)
            Me.DataGrid.ParameterblnUnpackaged = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> Public Overridable Property [ParameterblnHalfPackaged]() As Boolean
        Get
            Return Me.DataGrid.ParameterblnHalfPackaged
        End Get
        Set(ByVal Value As Boolean)
            Me.DataGrid.ParameterblnHalfPackaged = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> Public Overridable Property [ParameterblnPackaged]() As Boolean
        Get
            Return Me.DataGrid.ParameterblnPackaged
        End Get
        Set(ByVal Value As Boolean)
            Me.DataGrid.ParameterblnPackaged = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> Public Overridable Property [ParameterblnOrderInactive]() As Boolean
        Get
            Return Me.DataGrid.ParameterblnOrderInactive
        End Get
        Set(ByVal Value As Boolean)
            Me.DataGrid.ParameterblnOrderInactive = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> Public Overridable Property [ParameterblnExported]() As Boolean
        Get
            Return Me.DataGrid.ParameterblnExported
        End Get
        Set(ByVal Value As Boolean)
            Me.DataGrid.ParameterblnExported = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> Public Overridable Property [ParameterblnReady]() As Boolean
        Get
            Return Me.DataGrid.ParameterblnReady
        End Get
        Set(ByVal Value As Boolean)
            Me.DataGrid.ParameterblnReady = Value
        End Set
    End Property

    ''' <summary>
    ''' Short, like ParameterintOrdersLocationID; InitializeComponent sets it to 0.
    ''' </summary>
    <Category("DeKlarit Data Provider Parameters")> Public Overridable Property [ParameterintTruckRun]() As Short
        Get
            Return Me.DataGrid.ParameterintTruckRun
        End Get
        Set(ByVal Value As Short)
            Me.DataGrid.ParameterintTruckRun = Value
        End Set
    End Property

    ''' <summary>
    ''' String, like ParameterstrOrderNo; InitializeComponent sets it to an empty string.
    ''' </summary>
    <Category("DeKlarit Data Provider Parameters")> Public Overridable Property [ParameterstrInvoiceNo]() As String
        Get
            Return Me.DataGrid.ParameterstrInvoiceNo
        End Get
        Set(ByVal Value As String)
            Me.DataGrid.ParameterstrInvoiceNo = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Date formats are applied even in design mode, so the pickers look the same in the
    ''' designer. Fill is reached only at run time and only when FillAtStartup is True, so it
    ''' never runs inside the designer.
    ''' </summary>
    Private Sub OrderViewUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetComboBoxColumnProperties()
        If Not Me.DesignMode Then
            If Me.FillAtStartup Then
                Me.DataGrid.Fill()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives both date columns the same picker pattern. For example, day 5 of month 3 at 14:05
    ''' shows as 5/03/yyyy 2:05 PM: single-digit day, two-digit month, 12-hour clock with AM/PM.
    ''' </summary>
    Private Sub SetComboBoxColumnProperties()
        Me.columnOrdersOrderedDate.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        ' DateTimePicker ignores CustomFormat unless Format is Custom, so both assignments are
        ' needed for each column.
        Me.columnOrdersOrderedDate.Picker.Format = DateTimePickerFormat.Custom
        Me.columnOrdersOrderCheckoutDate.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        Me.columnOrdersOrderCheckoutDate.Picker.Format = DateTimePickerFormat.Custom
    End Sub
End Class
