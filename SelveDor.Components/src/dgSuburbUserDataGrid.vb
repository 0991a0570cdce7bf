Public Class dgSuburbUserDataGrid
    ''' <summary>
    ''' True by default, agreeing with the DefaultValue on FillAtStartup; the inner grid's own
    ''' FillAtStartup is set False in InitializeComponent, so startup filling is left to this
    ''' control's Load.
    ''' </summary>
    Protected m_FillAtStartup as Boolean = true

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Hidden from the property grid; DataView, FillByPage, PageSize, FillMethod and Load all
    ''' dereference this field.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>
    Public Overridable Property DataGrid() as SuburbDataGrid
       	Get 
    		Return SuburbDataGrid1 
    	End Get 
    	Set(value As SuburbDataGrid) 
    		SuburbDataGrid1 = value 
    	End Set 
    End PrOperty 

    <System.ComponentModel.DefaultValue(true), System.ComponentModel.Category("Deklarit Work With "), System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> _
    public Overridable Property FillAtStartup() as Boolean
    	Get	
    		return m_FillAtStartup
    	End Get
    	Set (value As Boolean)
    		m_FillAtStartup = value
    	End Set
    End Property

	''' <summary>
	''' Taken from the inner grid on each read; nothing is cached here.
	''' </summary>
	<System.ComponentModel.Browsable(false), System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
		Get
			Return DataGrid.DataView
		End Get
	End Property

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

    ''' <summary>
    ''' The TypeConverter lets the property grid edit this string; the value is stored only on the
    ''' inner grid.
    ''' </summary>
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
	''' Bound through Handles MyBase.Load, so it runs on Load even though InitializeComponent
	''' attaches no handler.
	''' </summary>
	Private Sub SuburbUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		If Not Me.DesignMode Then
			If Me.FillAtStartup Then
				Me.DataGrid.Fill()
			End If
		End If
	End Sub
End Class
