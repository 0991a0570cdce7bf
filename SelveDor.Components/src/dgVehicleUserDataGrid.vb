Public Class dgVehicleUserDataGrid
    ''' <summary>
    ''' Defaults to true in step with the FillAtStartup DefaultValue; a host form that sets it False
    ''' stops the fill in Load.
    ''' </summary>
    Protected m_FillAtStartup as Boolean = true

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Hidden from the property grid; the forwarding properties and Load reach the inner grid only
    ''' through this field.
    ''' </summary>
    <System.ComponentModel.Browsable(false)>
    Public Overridable Property DataGrid() as VehicleDataGrid
       	Get 
    		Return VehicleDataGrid1 
    	End Get 
    	Set(value As VehicleDataGrid) 
    		VehicleDataGrid1 = value 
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
	''' No value is kept here: the inner grid holds FillByPage, so the default of true only tells
	''' the designer when to leave the setting out of generated code.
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

	''' <summary>
	''' PageSize likewise lives on the inner grid; the designer treats 60 as the default and writes
	''' no assignment for it.
	''' </summary>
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
	''' Attached by AddHandler in InitializeComponent; it fills only outside the designer and only
	''' when FillAtStartup is true.
	''' </summary>
	Private Sub dgVehicleUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
		If Not Me.DesignMode Then
			If Me.FillAtStartup Then
				Me.DataGrid.Fill()
			End If
		End If
	End Sub
End Class
