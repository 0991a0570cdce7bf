''' <summary>
''' Uses the same wrapper arrangement as the product location control, around a
''' ProductSearchView2DataGrid, and adds search parameters that pass straight through to the
''' grid. All eight columns are read-only, so the grid only displays results.
''' </summary>
Public Class ProductSearchView2UserDataGrid

#Region " Properties "

	''' <summary>
	''' Defaults to True and is read only once, in the Load handler.
	''' </summary>
	Protected m_FillAtStartup As Boolean = True

#End Region

 Public Sub New()
   MyBase.New()

   'Required by the Windows Form Designer
   InitializeComponent()

 End Sub

<System.ComponentModel.Browsable(False)> Public Overridable Property DataGrid() As Components.ProductSearchView2DataGrid
	Get
		Return ProductSearchView2DataGrid1
	End Get
	Set(ByVal Value As Components.ProductSearchView2DataGrid)
		' Replacing the grid points every forwarding property, including the search
		' parameters, at the new instance, but does not add that instance to Controls.
		ProductSearchView2DataGrid1 = Value
	End Set
End Property

<System.ComponentModel.DefaultValue(True), System.ComponentModel.Category("Deklarit Work With "), System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> Public Overridable Property FillAtStartup() As Boolean
	Get
		Return m_FillAtStartup
	End Get
	Set(ByVal Value As Boolean)
		m_FillAtStartup = Value
	End Set
End Property


 <System.ComponentModel.Category("Deklarit Work With "), System.ComponentModel.Browsable(False)> Public Overridable ReadOnly Property DataView() As System.Data.DataView
   Get
     Return DataGrid.DataView
   End Get
 End Property

''' <summary>
''' The value is stored on the inner grid; the DefaultValue attribute only tells the designer
''' which value need not be serialized.
''' </summary>
<System.ComponentModel.DefaultValue(True)> Public Overridable Property FillByPage() As Boolean
	Get
		Return DataGrid.FillByPage
	End Get
	Set(ByVal Value As Boolean)
		DataGrid.FillByPage = Value
	End Set
End Property

<System.ComponentModel.DefaultValue(60)> Public Overridable Property PageSize() As Integer
	Get
		Return DataGrid.PageSize
	End Get
	Set(ByVal Value As Integer)
		DataGrid.PageSize = Value
	End Set
End Property


''' <summary>
''' None of the five Parameter properties keeps state of its own; each reads and writes the
''' matching property on the current DataGrid. InitializeComponent starts them at empty strings,
''' zero and False.
''' </summary>
<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> Public Overridable Property ParameterstrProductPLUCode() As String
	Get
		Return DataGrid.ParameterstrProductPLUCode
	End Get
	Set(ByVal Value As String)
		DataGrid.ParameterstrProductPLUCode = Value
	End Set
End Property

<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> Public Overridable Property ParameterstrProductDescription() As String
	Get
		Return DataGrid.ParameterstrProductDescription
	End Get
	Set(ByVal Value As String)
		DataGrid.ParameterstrProductDescription = Value
	End Set
End Property

''' <summary>
''' Held as a Long, so the barcode is a number rather than text, and InitializeComponent starts
''' it at zero.
''' </summary>
<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> Public Overridable Property ParameterlngProductEANBarcode() As Long
	Get
		Return DataGrid.ParameterlngProductEANBarcode
	End Get
	Set(ByVal Value As Long)
		DataGrid.ParameterlngProductEANBarcode = Value
	End Set
End Property

<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> Public Overridable Property ParameterstrProductAccountingCode() As String
	Get
		Return DataGrid.ParameterstrProductAccountingCode
	End Get
	Set(ByVal Value As String)
		DataGrid.ParameterstrProductAccountingCode = Value
	End Set
End Property

<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> Public Overridable Property ParameterblnInactive() As Boolean
	Get
		Return DataGrid.ParameterblnInactive
	End Get
	Set(ByVal Value As Boolean)
		DataGrid.ParameterblnInactive = Value
	End Set
End Property

 ''' <summary>
 ''' Wired through Handles MyBase.Load and skipped in design mode. The startup fill runs with
 ''' whatever parameter values the grid holds at this moment, which are the designer's initial
 ''' values unless callers set them before Load.
 ''' </summary>
 Private Sub ProductSearchView2UserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

   If Not Me.DesignMode Then
     If Me.FillAtStartup Then
       DataGrid.Fill()
     End If
   End If

 End Sub

 End Class 'ProductSearchView2UserDataGrid 
