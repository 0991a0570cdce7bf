Imports System.ComponentModel
Imports Deklarit.Components
Imports SMSBusinessFramework

''' <summary>
''' Uses the same wrapper pattern as the contact panel, around an editable CompanyTypeDataGrid whose
''' own FillAtStartup is off. It exposes the inner FillMethod instead of filter parameters.
''' </summary>
Public Class dgCompanyTypeUserDataGrid

    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Starts True, matching its DefaultValue, so the grid loads on first show unless turned off.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    <Browsable(False)> _
    Public Overridable Property DataGrid() As CompanyTypeDataGrid
        Get
            Return CompanyTypeDataGrid1
        End Get
        Set(ByVal Value As CompanyTypeDataGrid)
            CompanyTypeDataGrid1 = Value
        End Set
    End Property

    <Category("Deklarit Work With "), Description("True= Fill at Startup. False= Not Fill")> _
    <DefaultValue(True)> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property

    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            Return DataGrid.DataView
        End Get
    End Property

    <DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            DataGrid.FillByPage = Value
        End Set
    End Property

    ''' <summary>
    ''' Forwarded to the inner grid; 60 is only the value the designer treats as default and leaves
    ''' out of generated code.
    ''' </summary>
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
    ''' The designer offers choices for this property through DeklaritDataGrid.FillMethodsConverter.
    ''' The chosen string is stored on the inner grid, not here.
    ''' </summary>
    <Category("Deklarit Work With "), DefaultValue("Fill"), TypeConverter(GetType(DeklaritDataGrid.FillMethodsConverter))> _
    Public Overridable Property FillMethod() As String
        Get
            Return DataGrid.FillMethod
        End Get
        Set(ByVal Value As String)
            DataGrid.FillMethod = Value
        End Set
    End Property

    ''' <summary>
    ''' Skips filling in the designer and when FillAtStartup is False; otherwise it calls Fill once
    ''' when the control first loads.
    ''' </summary>
    Private Sub dgCompanyTypeUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not Me.DesignMode Then
            If FillAtStartup Then
                DataGrid.Fill()
            End If
        End If

    End Sub
End Class
