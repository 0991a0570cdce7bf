Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data
Imports System.Data.SqlClient

'Helper classes used by this form
Imports Deklarit.Components
Imports Deklarit
Imports SelveDor.Helper
Imports Deklarit.Win.Helper
Imports RALBETO

''' <summary>
''' Lists product types: a DataView over the ProductType table of a typed data set is the grid's
''' data source, filled by an adapter from the shared DataAdapterFactory. It loads at layout
''' time outside design mode, and Fill, ReFill and the scroll handler share m_StartRow to load
''' one page at a time. There are no filter parameters; instead FillMethod names the adapter
''' method to use. The value Fill calls the adapter's typed Fill and FillPage directly, while
''' any other name is resolved by reflection and handed to the base-class InvokeFillByMethod.
''' </summary>
Public Class ProductTypeDataGrid
    Inherits DeklaritDataGrid

    'Data objects used to bind the DataGrid
    Protected dsProductTypeDataSet1 As RALBETO.ProductTypeDataSet
    ''' <summary>
    ''' Created unconditionally in the constructor and replaced from the factory at the start of
    ''' every Fill; ReFill uses whichever instance the last Fill left here.
    ''' </summary>
    Protected daProductTypeDataAdapter1 As RALBETO.IProductTypeDataAdapter
    Protected dv1 As DataView

    'Name of the data adapter method used to fill the DataGrid
    Protected m_FillMethod As String = "Fill"
    'Page related
    Protected m_FillByPage As Boolean = True
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Offset of the last loaded page: reset to 0 by Fill and raised by m_PageSize on each
    ''' scroll trigger that loads rows, giving 60, 120, 180 at the default size.
    ''' </summary>
    Protected m_StartRow As Integer = 0

    Public Sub New()
        MyBase.New()

        'If no Data provider has been yet specified then 
        'specify a simple one.
        If DataAdapterFactory.Provider Is Nothing Then
            ' With no provider set, SimpleDataAdapterFactory is created by type name from the
            ' RALBETO assembly and unwrapped from the returned ObjectHandle. If
            ' the assembly or type cannot be found, or the object is not an
            ' IDataAdapterFactory, the constructor throws.
            Dim o As Runtime.Remoting.ObjectHandle = Activator.CreateInstance("RALBETO", "RALBETO.SimpleDataAdapterFactory")
            DataAdapterFactory.Provider = DirectCast(o.Unwrap(), IDataAdapterFactory)
        End If

        'Create our data access objects using the specified factory
        daProductTypeDataAdapter1 = DataAdapterFactory.GetProductTypeDataAdapter()


        'Create our strongly typed data set
        dsProductTypeDataSet1 = New RALBETO.ProductTypeDataSet()

        'Create our data view
        dv1 = New DataView()

        'Bind the table to the view
        dv1.Table = dsProductTypeDataSet1.ProductType

        'Bind the view to the DataGrid
        Me.DataSource = dv1

        'Specify the necessary data objects to the DataGrid base class
        Me.SetGridProperties(daProductTypeDataAdapter1, dsProductTypeDataSet1)

        ' Listen the VScrollBar
        AddHandler VertScrollBar.ValueChanged, AddressOf Me.VertScrollBar_ValueChanged

    End Sub

#Region "Design-Time Properties"
    ''' <summary>
    ''' Use this property to reference the data set that contains the 
    ''' specified DataTable.
    ''' 
    ''' </summary>
    <Browsable(False)> _
    <CategoryAttribute("Deklarit Work With ")> _
     Public Overridable Property DataSet() As RALBETO.ProductTypeDataSet
        Get
            Return dsProductTypeDataSet1
        End Get
        Set(ByVal Value As RALBETO.ProductTypeDataSet)
            ' Replacing the data set redirects Fill and ReFill and rebinds dv1 to its table;
            ' SetGridProperties keeps the data set created in the constructor.
            dsProductTypeDataSet1 = Value
            dv1.Table = dsProductTypeDataSet1.ProductType
        End Set
    End Property

    ''' <summary>
    ''' Use this property to reference the specified DataAdapter.
    ''' 
    ''' </summary>
    <Browsable(False)> _
    <CategoryAttribute("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.IProductTypeDataAdapter
        Get
            Return daProductTypeDataAdapter1
        End Get
    End Property
    ''' <summary>
    ''' Use this property to reference the specified DataView.
    ''' 
    ''' </summary>
    <Browsable(False)> _
    <CategoryAttribute("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return dv1
        End Get
    End Property

    ''' <summary>
    ''' Use this property to set the fill-by-paging behavior.
    ''' </summary>
    <DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return m_FillByPage
        End Get
        Set(ByVal Value As Boolean)
            m_FillByPage = Value
        End Set
    End Property

    ''' <summary>
    ''' Use this property to specify the maximum number of rows
    ''' to be fetched on each fill.
    ''' </summary>
    ''' 
    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return m_PageSize
        End Get
        Set(ByVal Value As Integer)
            m_PageSize = Value
        End Set
    End Property

    ''' <summary>
    ''' Use this property to specify the Data Adapter method to be used to 
    ''' retrieve the data to be displayed in the DataGrid.
    ''' </summary>
    ''' 
    <CategoryAttribute("Deklarit Work With ")> _
    <TypeConverter(GetType(DeklaritDataGrid.FillMethodsConverter))> _
    <DefaultValue("Fill")> _
     Public Overridable Property FillMethod() As String
        Get
            ' Stored as given and only used at the next Fill or ReFill. Fill selects the typed
            ' adapter calls; any other value must name an adapter method, and with paging the
            ' part after its first six characters is reused to find the paged variant.
            Return m_FillMethod
        End Get
        Set(ByVal Value As String)
            m_FillMethod = Value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Skipped in design mode, so the designer builds no styles and reaches no data.
    ''' </summary>
    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()

        If Not Me.DesignMode Then
            Me.CreateGridTablesStyles()
            Me.myLoadData()
        End If
    End Sub

    Public Sub CreateGridTablesStyles()
        If Not Me.CreateTableStyles Then
            Exit Sub
        End If

        Me.SetDataGridStyle(Me)

    End Sub

    Public Overridable Sub myLoadData()
        'Fill data if FillAtStartup is True
        If Me.FillAtStartup Then
            Me.Fill()
        End If
    End Sub

    ''' <summary>
    ''' Use this method to fill the data grid with the proper rows.
    ''' </summary>
    Public Overridable Sub Fill()
        Try

            'Test just in case that no valid data access object has been specified 
            'Before filling attempt to refresh it
            If DataAdapterFactory.Provider IsNot Nothing Then
                daProductTypeDataAdapter1 = DataAdapterFactory.GetProductTypeDataAdapter()
            End If

            'First, we need to clear the dataset before the fill operation
            dsProductTypeDataSet1.Clear()
            m_StartRow = 0

            If Me.FillByPage Then
                ' Only the value Fill takes the typed path; every other value goes through
                ' reflection.
                If FillMethod = "Fill" Then
                    daProductTypeDataAdapter1.FillPage(dsProductTypeDataSet1, 0, PageSize)

                Else
                    ' The paged method name is built from FillMethod: FillByName loses its
                    ' first six characters, FillBy, leaving Name, and FillPageByName is looked
                    ' up. A value shorter than six characters makes Substring throw, which is
                    ' not a Deklarit.Exception and is not caught here. When no such method
                    ' exists, GetMethod returns Nothing, and that is what InvokeFillByMethod
                    ' receives.
                    Dim fillByMi As System.Reflection.MethodInfo = daProductTypeDataAdapter1.GetType().GetMethod("FillPageBy" + FillMethod.Substring(6))

                    ' Start row 0 and PageSize rows, as in the typed paged call.
                    InvokeFillByMethod(Me.FillMethod, daProductTypeDataAdapter1, dsProductTypeDataSet1, fillByMi, 0, PageSize)

                End If

            Else

                If FillMethod = "Fill" Then
                    daProductTypeDataAdapter1.Fill(dsProductTypeDataSet1)

                Else

                    ' Without paging, the method is looked up by FillMethod exactly as
                    ' written.
                    Dim fillByMi As System.Reflection.MethodInfo = daProductTypeDataAdapter1.GetType().GetMethod(FillMethod)

                    InvokeFillByMethod(Me.FillMethod, daProductTypeDataAdapter1, dsProductTypeDataSet1, fillByMi)

                End If

            End If
        Catch dex As Deklarit.Exception

            Me.ShowMessage(dex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Use this method to refill the data grid with the next page.
    ''' </summary>
    ''' <param name="startRow">Sets the start row to fill from.</param>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try

            ' Loads the page at startRow into the uncleared data set, through the same typed
            ' or reflected path as Fill; nothing happens when FillByPage is False.
            If Me.FillByPage Then
                If FillMethod = "Fill" Then
                    daProductTypeDataAdapter1.FillPage(dsProductTypeDataSet1, startRow, PageSize)

                Else

                    ' Derives the same paged name as Fill, so a custom FillMethod is paged
                    ' through the FillPageBy method with the same suffix.
                    Dim fillByMi As System.Reflection.MethodInfo = daProductTypeDataAdapter1.GetType().GetMethod("FillPageBy" + FillMethod.Substring(6))

                    InvokeFillByMethod(Me.FillMethod, daProductTypeDataAdapter1, dsProductTypeDataSet1, fillByMi, startRow, PageSize)

                End If


            End If
        Catch dex As Deklarit.Exception

            Me.ShowMessage(dex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Once Value + LargeChange reaches Maximum, the next page is requested and the saved
    ''' position is put back; restoring a changed value raises ValueChanged again.
    ''' </summary>
    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not sender.GetType().Equals(GetType(VScrollBar)) Then Return
        Dim scrollBar As ScrollBar = DirectCast(sender, ScrollBar)
        Dim oldValue As Integer = scrollBar.Value
        If scrollBar.Value + scrollBar.LargeChange >= scrollBar.Maximum Then
            Dim loadedRows As Integer = dsProductTypeDataSet1.ProductType.Rows.Count
            Me.ReFill(m_StartRow + m_PageSize)
            If dsProductTypeDataSet1.ProductType.Rows.Count > loadedRows Then
                m_StartRow += m_PageSize
            End If
        End If

        scrollBar.Value = oldValue
    End Sub

    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
        ' Adds the style only when none exists, keeping design-time styles and avoiding
        ' duplicates on repeated calls.
        If Me.TableStyles.Count = 0 Then
            Me.TableStyles.Clear()

            Me.TableStyles.Add(GetTableStyleProductType(dataGrid1))

        End If

    End Sub 'setDataGridStyle
    ''' <summary>
    ''' One style mapped to the ProductType table, holding a single ProductType column.
    ''' </summary>
    Private Function GetTableStyleProductType(ByVal dataGrid As DataGrid) As DataGridTableStyle
        Dim tsProductType As New DataGridTableStyle()
        tsProductType.MappingName = "ProductType"
        Dim tcsProductType1 As DataGridColumnStyle = Nothing

        tcsProductType1 = New DataGridTextBoxColumn()
        tcsProductType1.HeaderText = "Product Type"
        tcsProductType1.MappingName = "ProductType"
        ' The column itself is not read-only; the table-level ReadOnly, copied from the grid
        ' below, is set separately.
        tcsProductType1.ReadOnly = False
        tcsProductType1.Width = 450
        tsProductType.GridColumnStyles.Add(tcsProductType1)

        ' Appearance is copied from the grid when the style is built; later changes to the
        ' grid do not update it.
        tsProductType.AlternatingBackColor = dataGrid.AlternatingBackColor
        tsProductType.BackColor = dataGrid.BackColor
        tsProductType.ForeColor = dataGrid.ForeColor
        tsProductType.GridLineColor = dataGrid.GridLineColor
        tsProductType.HeaderBackColor = dataGrid.HeaderBackColor
        tsProductType.HeaderFont = dataGrid.HeaderFont
        tsProductType.HeaderForeColor = dataGrid.HeaderForeColor
        tsProductType.LinkColor = dataGrid.LinkColor
        tsProductType.SelectionBackColor = dataGrid.SelectionBackColor
        tsProductType.SelectionForeColor = dataGrid.SelectionForeColor
        tsProductType.AllowSorting = dataGrid.AllowSorting
        tsProductType.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
        tsProductType.GridLineStyle = dataGrid.GridLineStyle
        tsProductType.ReadOnly = dataGrid.ReadOnly
        tsProductType.RowHeadersVisible = dataGrid.RowHeadersVisible
        Return tsProductType
    End Function
End Class
