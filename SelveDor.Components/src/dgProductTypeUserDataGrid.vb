Imports System.ComponentModel

''' <summary>
''' Wraps the styled product-type grid and passes the paging and fill settings straight through to
''' it, so those values are held by the inner grid rather than by this control.
''' </summary>
Public Class dgProductTypeUserDataGrid

#Region " Windows Form Designer generated code "

    Public Sub New()
        ' InitializeComponent must run here first, because every pass-through property below
        ' dereferences DataGrid.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    <Browsable(False)> _
    Public Overridable Property DataGrid() As ProductTypeDataGrid
        Get
            Return ProductTypeDataGrid1
        End Get
        Set(ByVal Value As ProductTypeDataGrid)
            ' Assigning only replaces the reference the pass-through properties use; Controls
            ' still holds the designer-created grid.
            ProductTypeDataGrid1 = Value
        End Set
    End Property


    ''' <summary>
    ''' The inner grid's own FillAtStartup is set False in the designer, so startup filling is
    ''' decided only by this flag.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    <Description("True= Fill at Startup. False= Not Fill"), Category("Deklarit Work With "), DefaultValue(True)> _
      Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property

    <Browsable(False), Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return DataGrid.DataView
        End Get
    End Property

    ''' <summary>
    ''' DefaultValue only affects designer serialization; the actual default comes from the inner
    ''' grid.
    ''' </summary>
    <DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return DataGrid.FillByPage
        End Get
        Set(ByVal value As Boolean)
            DataGrid.FillByPage = value
        End Set
    End Property
    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return DataGrid.PageSize
        End Get
        Set(ByVal value As Integer)
            DataGrid.PageSize = value
        End Set
    End Property

    <DefaultValue("Fill"), TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter)), Category("Deklarit Work With ")> _
    Public Overridable Property FillMethod() As String
        Get
            Return DataGrid.FillMethod
        End Get
        Set(ByVal value As String)
            DataGrid.FillMethod = value
        End Set
    End Property

#End Region

    Private Sub dgProductTypeUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Skipped at design time so the designer never loads data.
        If Not DesignMode Then
            If FillAtStartup Then
                ' Uses the inner grid's current FillMethod, FillByPage and PageSize.
                DataGrid.Fill()
            End If

        End If
    End Sub

End Class
