''' <summary>
''' Wraps one ProductDataGrid, docked to fill the control. Every pass-through property reads and
''' writes the inner grid through DataGrid. The inner grid's own FillAtStartup is set False in
''' InitializeComponent, so the Load handler below is the only startup fill.
''' </summary>
Public Class ProductUserDataGrid

    ''' <summary>
    ''' Defaults to True and is read only in the Load handler, so changing it after the control has
    ''' loaded does nothing until something calls Fill.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Hidden from the property window. The setter only reassigns the field: the new grid is not
    ''' added to Controls, and the table styles stay bound to the grid created in
    ''' InitializeComponent.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataGrid() As ProductDataGrid
        Get
            Return Me.ProductDataGrid1
        End Get
        Set(ByVal Value As ProductDataGrid)
            Me.ProductDataGrid1 = Value
        End Set
    End Property

    <System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> _
    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return Me.m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            Me.m_FillAtStartup = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the inner grid's view of the loaded rows. Reading it goes through DataGrid, so it
    ''' follows whatever grid that property currently returns.
    ''' </summary>
    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            Return Me.DataGrid.DataView
        End Get
    End Property

    ''' <summary>
    ''' DefaultValue only tells the designer which value needs no serializing; it never assigns
    ''' True. The real starting value is whatever the inner grid holds.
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

    ''' <summary>
    ''' As with FillByPage, the 60 here is only the designer's reset and serialization default, not
    ''' an assignment.
    ''' </summary>
    <System.ComponentModel.DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return Me.DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.PageSize = Value
        End Set
    End Property

    ''' <summary>
    ''' The converter governs how the designer edits this string. The selected method name is stored
    ''' on the inner grid.
    ''' </summary>
    <System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
    <System.ComponentModel.DefaultValue("Fill")> _
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillMethod() As String
        Get
            Return Me.DataGrid.FillMethod
        End Get
        Set(ByVal Value As String)
            Me.DataGrid.FillMethod = Value
        End Set
    End Property

    ''' <summary>
    ''' Each FillBy parameter property keeps its value on the inner grid, not in this control, so
    ''' the value belongs to whichever grid DataGrid returns. Set these before Load if the startup
    ''' fill should use them.
    ''' </summary>
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByProductGroupIDproductGroupID() As Integer
        Get
            Return Me.DataGrid.FillByProductGroupIDproductGroupID
        End Get
        Set(ByVal Value As Integer)
            ' Unqualified DataGrid resolves to Me.DataGrid, the same overridable property the
            ' getter uses.
            DataGrid.FillByProductGroupIDproductGroupID = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByProductAreaIDproductAreaID() As Integer
        Get
            Return Me.DataGrid.FillByProductAreaIDproductAreaID
        End Get
        Set(ByVal Value As Integer)
            DataGrid.FillByProductAreaIDproductAreaID = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillBySpecieCodespecieCode() As Short
        Get
            Return Me.DataGrid.FillBySpecieCodespecieCode
        End Get
        Set(ByVal Value As Short)
            DataGrid.FillBySpecieCodespecieCode = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByProductLocationIDproductLocationID() As Integer
        Get
            Return Me.DataGrid.FillByProductLocationIDproductLocationID
        End Get
        Set(ByVal Value As Integer)
            DataGrid.FillByProductLocationIDproductLocationID = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByCyhperTypecyhperType() As String
        Get
            Return Me.DataGrid.FillByCyhperTypecyhperType
        End Get
        Set(ByVal Value As String)
            DataGrid.FillByCyhperTypecyhperType = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByCompanyTypeIDcompanyTypeID() As Short
        Get
            Return Me.DataGrid.FillByCompanyTypeIDcompanyTypeID
        End Get
        Set(ByVal Value As Short)
            DataGrid.FillByCompanyTypeIDcompanyTypeID = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByProductTypeIDproductTypeID() As Integer
        Get
            Return Me.DataGrid.FillByProductTypeIDproductTypeID
        End Get
        Set(ByVal Value As Integer)
            DataGrid.FillByProductTypeIDproductTypeID = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByProductPackagingIDproductPackagingID() As Integer
        Get
            Return Me.DataGrid.FillByProductPackagingIDproductPackagingID
        End Get
        Set(ByVal Value As Integer)
            DataGrid.FillByProductPackagingIDproductPackagingID = Value
        End Set
    End Property

    ''' <summary>
    ''' Wired with AddHandler in InitializeComponent rather than a Handles clause. The picker
    ''' formats are applied even in design mode, but the data fill runs only at run time.
    ''' </summary>
    Private Sub ProductUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        SetComboBoxColumnProperties()
        If Not Me.DesignMode Then
            If Me.FillAtStartup Then
                ' Uses the FillMethod, paging and FillBy values already set on the inner grid.
                ' Values changed after this point are not applied by this handler.
                Me.DataGrid.Fill()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives both exception date columns a custom pattern: day without padding, two-digit month,
    ''' four-digit year, and a 12-hour clock with an AM/PM designator.
    ''' </summary>
    Private Sub SetComboBoxColumnProperties()
        columnProductExceptionExceptionStartDate.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        ' The picker uses CustomFormat only while Format is Custom, so both assignments are needed
        ' for the pattern to show.
        columnProductExceptionExceptionStartDate.Picker.Format = DateTimePickerFormat.Custom
        columnProductExceptionExceptionEndDate.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        columnProductExceptionExceptionEndDate.Picker.Format = DateTimePickerFormat.Custom
    End Sub

End Class
