''' <summary>
''' Starts true to match the DefaultValue on FillAtStartup, so a newly placed control fills on Load
''' unless the host form turns it off.
''' </summary>
Public Class dgStateUserDataGrid
    Protected m_FillAtStartup as Boolean = true

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Every forwarding property below and the Load fill go through this grid, so it must not be
    ''' Nothing when they run.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>
    Public Overridable Property DataGrid() as StateDataGrid
       	Get 
    		Return StateDataGrid1 
    	End Get 
    	Set(value As StateDataGrid) 
    		StateDataGrid1 = value 
    	End Set 
    End PrOperty 

    <System.ComponentModel.Category("Deklarit Work With "), System.ComponentModel.DefaultValue(true), System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> _
    public Overridable Property FillAtStartup() as Boolean
    	Get	
    		return m_FillAtStartup
    	End Get
    	Set (value As Boolean)
    		m_FillAtStartup = value
    	End Set
    End Property

    <System.ComponentModel.Browsable(false), System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
		Get
			Return DataGrid.DataView
		End Get
	End Property

	''' <summary>
	''' FillByPage, PageSize and FillMethod keep no state here; they read and write the inner grid,
	''' so values the host form sets reach it before Load calls Fill.
	''' </summary>
	<System.ComponentModel.DefaultValue(true)> _
    Public Overridable Property FillByPage() As Boolean
		Get
			Return DataGrid.FillByPage
		End Get
		Set(ByVal value As Boolean)
			DataGrid.FillByPage = Value
		End Set
	End Property

	<System.ComponentModel.DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
		Get
			Return DataGrid.PageSize
		End Get
		Set(ByVal value As Integer)
			DataGrid.PageSize = Value
		End Set
	End Property

    <System.ComponentModel.DefaultValue("Fill"), System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter)), System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillMethod() As String
		Get
			Return DataGrid.FillMethod
		End Get
		Set(ByVal value As String)
			DataGrid.FillMethod = Value
		End Set
	End Property

	''' <summary>
	''' Wired by AddHandler in InitializeComponent; Load comes after the host has assigned
	''' FillAtStartup, so the host's value is the one tested.
	''' </summary>
	Private Sub dgStateUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' Skipped in the designer so no data is fetched while a form is being edited.
		If Not Me.DesignMode Then
			If Me.FillAtStartup Then
				Me.DataGrid.Fill()
			End If
		End If
	End Sub
End Class
