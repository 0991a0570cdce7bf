Partial Public Class dgProductUserDataGrid

    ''' <summary>
    ''' Builds the inner grid and its column styles and attaches the Load handler. Until
    ''' InitializeComponent has run, ProductDataGrid1 is Nothing, so any pass-through property below
    ''' would fail if used earlier.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Every pass-through property reads the grid through this property. The setter only swaps the
    ''' field: the designer added the original grid to Controls and attached styleProduct to it, and
    ''' the setter changes neither.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Overridable Property DataGrid() As ProductDataGrid
        Get
            Return ProductDataGrid1
        End Get
        Set(ByVal value As ProductDataGrid)
            ProductDataGrid1 = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to True here, while the designer sets the inner grid's own FillAtStartup to False.
    ''' That leaves the Load handler at the end of this class as the only startup fill the shown
    ''' code triggers.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True
    <System.ComponentModel.Category("Deklarit Work With "), System.ComponentModel.DefaultValue(True), System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> _
        Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property

#Region " Methods wor with Control "
    ''' <summary>
    ''' These properties keep no state of their own. They read and write the inner grid, so the
    ''' DefaultValue attributes (True, 60, "Fill") only guide designer serialization. The real
    ''' values are whatever the inner grid holds.
    ''' </summary>
    <System.ComponentModel.Category("Deklarit Work With "), System.ComponentModel.Browsable(False)> _
    Overridable ReadOnly Property DataView() As DataView
        Get
            Return DataGrid.DataView
        End Get
    End Property
    <System.ComponentModel.DefaultValue(True)> _
        Overridable Property FillByPage() As Boolean
        Get
            Return DataGrid.FillByPage
        End Get
        Set(ByVal value As Boolean)
            DataGrid.FillByPage = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(60)> _
        Overridable Property PageSize() As Integer
        Get
            Return DataGrid.PageSize
        End Get
        Set(ByVal value As Integer)
            DataGrid.PageSize = value
        End Set
    End Property
    <System.ComponentModel.Category("Deklarit Work With "), System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter)), System.ComponentModel.DefaultValue("Fill")> _
       Overridable Property FillMethod() As String
        Get
            Return DataGrid.FillMethod
        End Get
        Set(ByVal value As String)
            DataGrid.FillMethod = value
        End Set
    End Property

#End Region

#Region " Fill Parameter Properties "
    ''' <summary>
    ''' Filter values are stored only on the inner grid. Set them before the control's first Load so
    ''' they are already in place when the Load handler calls Fill.
    ''' </summary>
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Overridable Property FillByCyhperTypecyhperType() As String
        Get
            Return DataGrid.FillByCyhperTypecyhperType
        End Get
        Set(ByVal value As String)
            DataGrid.FillByCyhperTypecyhperType = value
        End Set
    End Property
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Overridable Property FillByCompanyTypeIDcompanyTypeID() As Short
        Get
            Return DataGrid.FillByCompanyTypeIDcompanyTypeID
        End Get
        Set(ByVal value As Short)
            DataGrid.FillByCompanyTypeIDcompanyTypeID = value
        End Set
    End Property
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Overridable Property FillByProductTypeIDproductTypeID() As Integer
        Get
            Return DataGrid.FillByProductTypeIDproductTypeID
        End Get
        Set(ByVal value As Integer)
            DataGrid.FillByProductTypeIDproductTypeID = value
        End Set
    End Property
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Overridable Property FillByProductPackagingIDproductPackagingID() As Integer
        Get
            Return DataGrid.FillByProductPackagingIDproductPackagingID
        End Get
        Set(ByVal value As Integer)
            DataGrid.FillByProductPackagingIDproductPackagingID = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Skips the fill in the designer, so opening the form there never calls Fill. At run time it
    ''' fills once on the first Load when FillAtStartup is True; otherwise the host must call
    ''' DataGrid.Fill itself.
    ''' </summary>
    Private Sub dgProductUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not Me.DesignMode Then
            If FillAtStartup Then
                DataGrid.Fill()
            End If
        End If
    End Sub
End Class
