Option Explicit On 
Option Strict On
Imports System.Windows.Forms.Design
Imports System.Data
Imports SelveDor

Partial Public Class dgProductUserKeepDataGrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Backing field for FillAtStartup; it starts True, so a new control fills itself on Load
    ''' unless a form sets it False before the control is shown.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataGrid() As ProductDataGrid
        Get
            Return ProductDataGrid1
        End Get
        Set(ByVal Value As ProductDataGrid)
            ' Only the field reference changes here; the forwarding properties below reach the
            ' grid through DataGrid, so they act on whichever grid the field holds at the time
            ' of the call.
            ProductDataGrid1 = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True), _
    System.ComponentModel.Category("Deklarit Work With "), _
    System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> _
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
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            ' Nothing is cached here, so each read returns the inner grid's current view.
            Return Me.DataGrid.DataView
        End Get
    End Property

    ''' <summary>
    ''' DefaultValue only tells the designer when to skip writing the value; the value itself is
    ''' held by the inner grid.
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

    <System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter)), _
    System.ComponentModel.Category("Deklarit Work With "), _
    System.ComponentModel.DefaultValue("Fill")> _
    Public Overridable Property FillMethod() As String
        Get
            ' The name is kept on the inner grid, and the designer edits it through the
            ' converter type named above.
            Return Me.DataGrid.FillMethod
        End Get
        Set(ByVal Value As String)
            Me.DataGrid.FillMethod = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByProductTypeIDproductTypeID() As Integer
        Get
            ' This filter value, like the packaging one below, goes straight to the inner
            ' grid; this control keeps no copy.
            Return Me.DataGrid.FillByProductTypeIDproductTypeID
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.FillByProductTypeIDproductTypeID = Value
        End Set
    End Property


    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByProductPackagingIDproductPackagingID() As Integer
        Get
            Return Me.DataGrid.FillByProductPackagingIDproductPackagingID
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.FillByProductPackagingIDproductPackagingID = Value
        End Set
    End Property


    ''' <summary>
    ''' InitializeComponent builds the columns and also attaches the Load handler, so the
    ''' startup fill depends on this call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub


    Private Sub dgProductUserKeepDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The designer check keeps the grid from filling while a form is being edited. The
        ' inner grid's own FillAtStartup is set False in InitializeComponent, so this is the
        ' only fill at startup. With FillAtStartup False, the grid stays empty until a caller
        ' runs DataGrid.Fill.
        If Not Me.DesignMode Then
            If Me.FillAtStartup Then
                DataGrid.Fill()
            End If
        End If

    End Sub
End Class
