Imports System.Data.SqlClient
Imports System.Data
Imports System.ComponentModel

Imports Deklarit.Components
Imports Deklarit.Win.Helper
Imports Deklarit.WinHelper

Imports System.Windows.Forms
Imports System.Drawing

#Region "Namespace: SelveDor.Components"

#Region "CompanyDataGrid"

#Region "Expose one property for each data adapter FillBy method and give Deklarit Forms Builder the information it needs with attributes "
''' <summary>
''' Company grid that binds a DataView over the Company table of its own dataset and loads it
''' through the adapter, either unfiltered ("Fill") or through a FillBy method picked by name.
''' With paging on, it fetches PageSize rows at a time and asks for the next block whenever the
''' vertical scroll bar reaches its end.
''' </summary>
Public Class CompanyDataGrid
    Inherits DeklaritDataGrid

#Region "Declarations"
#Region "DataSet and DataAdapter"
    ''' <summary>
    ''' Filled by Fill and ReFill and shown through dv1. Replacing it through the DataSet
    ''' property rebinds dv1 to the Company table of the new set.
    ''' </summary>
    Protected dsCompanyDataSet1 As RALBETO.CompanyDataSet
    ''' <summary>
    ''' Taken from RALBETO.DataAdapterFactory in the constructor and taken again at the start of
    ''' every Fill, so a provider installed after construction is used from the next Fill
    ''' onward.
    ''' </summary>
    Protected daCompanyDataAdapter1 As RALBETO.ICompanyDataAdapter
#End Region

#Region "DataView"
    ''' <summary>
    ''' The grid's DataSource. The grid is bound to this view rather than to the table itself.
    ''' </summary>
    Protected dv1 As DataView
#End Region

#Region "Variables for FillByMethods preview "
    ''' <summary>
    ''' Must be "Fill" or a name beginning with "FillBy". Fill and ReFill strip the first six
    ''' characters and prefix "FillPageBy" to find the paged method; for example "FillByStateID"
    ''' becomes "FillPageByStateID".
    ''' </summary>
    Protected m_FillMethod As String = "Fill"
    ''' <summary>
    ''' Filter values, one per FillBy method, each named after the method followed by the
    ''' parameter name. The company type value is a Short, the others are Integer.
    ''' </summary>
    Protected m_FillByGroupIDgroupID As Integer
    Protected m_FillByCompanyTypeIDcompanyTypeID As Short
    Protected m_FillByStateIDstateID As Integer
    Protected m_FillBySuburbIDsuburbID As Integer
#End Region

#Region "Variables for paging support"
    ''' <summary>
    ''' When False, Fill loads every row in one call and ReFill does nothing, so scrolling
    ''' fetches no more data.
    ''' </summary>
    Protected m_FillByPage As Boolean = True
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Row offset of the last page loaded. Fill resets it to 0, and each scroll to the bottom
    ''' that loads rows adds m_PageSize. With PageSize 60, Fill loads rows from offset 0, then the
    ''' handler calls ReFill(60), then ReFill(120), and so on.
    ''' </summary>
    Protected m_StartRow As Integer = 0
#End Region

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Builds the data objects and the binding but loads no rows; loading waits for InitLayout
    ''' at run time. The order matters: the adapter and dataset must exist before the view is
    ''' bound and before SetGridProperties receives them.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        ' Installs a SimpleDataAdapterFactory only when no provider is registered yet; a
        ' provider that is already set is kept, so the host can supply its own factory before
        ' creating the grid.
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then
            RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory
        End If
        If RALBETO.DataAdapterFactory.Provider IsNot Nothing Then
            daCompanyDataAdapter1 = RALBETO.DataAdapterFactory.GetCompanyDataAdapter
        End If

        'Creating your Dataset
        dsCompanyDataSet1 = New RALBETO.CompanyDataSet

        'Creating new DataView which will use dsCompanyDataSet1
        dv1 = New DataView
        ' The view is attached to the typed Company table before it becomes the DataSource, so
        ' the grid binds to that table's schema from the start.
        dv1.Table = dsCompanyDataSet1.Company
        Me.DataSource = dv1


        ' Called after DataSource is set and receives the same adapter and dataset that Fill
        ' will use.
        SetGridProperties(daCompanyDataAdapter1, dsCompanyDataSet1)

        'Setting Fill Methods stores values in class activate FillMethodsConverter
        Dim sValues() As String = {"Fill", "FillByGroupID", "FillByCompanyTypeID", "FillByStateID", "FillBySuburbID"}
        ' These five names are the only values the Fill and ReFill branches are written for.
        ' Any entry other than "Fill" must start with "FillBy" and must have a matching
        ' "FillPageBy" method on the adapter.
        myFillMethods = New System.ComponentModel.TypeConverter.StandardValuesCollection(sValues)

        'Scrolling using VertScrollBar - Excel Scrolling mode
        AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged

    End Sub
#End Region

#Region "Autogenerated Properties"

#Region "DataSet and DataAdapter"
    ''' <summary>
    ''' Hidden from the property grid. Setting it swaps the field and points the view at the new
    ''' dataset's table, which later fills write into.
    ''' </summary>
    <Category("Deklarit Work With "), Browsable(False)> _
    Overridable Property DataSet() As RALBETO.CompanyDataSet
        Get
            Return dsCompanyDataSet1
        End Get
        Set(ByVal Value As RALBETO.CompanyDataSet)
            dsCompanyDataSet1 = Value
            dv1.Table = dsCompanyDataSet1.Company
        End Set
    End Property


    ''' <summary>
    ''' Can return a different instance after each Fill, because Fill takes a fresh adapter from
    ''' the factory.
    ''' </summary>
    <Category("Deklarit Work With "), Browsable(False)> _
    Overridable ReadOnly Property DataAdapter() As RALBETO.ICompanyDataAdapter
        Get
            Return daCompanyDataAdapter1
        End Get
    End Property

#End Region

#Region "DataView"
    ''' <summary>
    ''' The same view that was assigned to DataSource in the constructor, so filters or sorts
    ''' set on it show directly in the grid.
    ''' </summary>
    <Category("Deklarit Work With "), Browsable(False)> _
    Overridable ReadOnly Property DataView() As DataView
        Get
            Return dv1
        End Get
    End Property
#End Region


#Region "Properties for paging support"

    ''' <summary>
    ''' Read by Fill and ReFill on every call, so a change takes effect at the next fill without
    ''' rebuilding the grid.
    ''' </summary>
    <DefaultValue(True)> _
    Overridable Property FillByPage() As Boolean
        Get
            Return m_FillByPage
        End Get
        Set(ByVal Value As Boolean)
            m_FillByPage = Value
        End Set
    End Property

    ''' <summary>
    ''' Serves as both the row count of each page and the step by which m_StartRow advances, so
    ''' pages follow one another with no gap or overlap.
    ''' </summary>
    <DefaultValue(60)> _
    Overridable Property PageSize() As Integer
        Get
            Return m_PageSize
        End Get
        Set(ByVal Value As Integer)
            m_PageSize = Value
        End Set
    End Property
#End Region

#End Region

#Region "Manual Properties"

#Region "Properties for FillByMethods preview "
    ''' <summary>
    ''' The converter supplies the design-time drop-down of names. Fill and ReFill compare this
    ''' value against the literal "Fill" and treat any other value as a FillBy name.
    ''' </summary>
    <Category("Deklarit Work With "), DefaultValue("Fill"), TypeConverter(GetType(DeklaritDataGrid.FillMethodsConverter))> _
    Overridable Property FillMethod() As String
        Get
            Return m_FillMethod
        End Get
        Set(ByVal Value As String)
            m_FillMethod = Value
        End Set
    End Property

    'Generated: Property too long or multiple PrimaryKey or Filter Expression
    <Category("Deklarit Work With ")> _
    Overridable Property FillByGroupIDgroupID() As Integer
        Get
            Return m_FillByGroupIDgroupID
        End Get
        Set(ByVal Value As Integer)
            m_FillByGroupIDgroupID = Value
        End Set
    End Property

    'Generated: Property too long or multiple PrimaryKey or Filter Expression
    <Category("Deklarit Work With ")> _
    Overridable Property FillByCompanyTypeIDcompanyTypeID() As Short
        Get
            Return m_FillByCompanyTypeIDcompanyTypeID
        End Get
        Set(ByVal Value As Short)
            m_FillByCompanyTypeIDcompanyTypeID = Value
        End Set
    End Property

    'Generated: Property too long or multiple PrimaryKey or Filter Expression
    <Category("Deklarit Work With ")> _
    Overridable Property FillByStateIDstateID() As Integer
        Get
            Return m_FillByStateIDstateID
        End Get
        Set(ByVal Value As Integer)
            m_FillByStateIDstateID = Value
        End Set
    End Property

    'Generated: Property too long or multiple PrimaryKey or Filter Expression
    <Category("Deklarit Work With ")> _
    Overridable Property FillBySuburbIDsuburbID() As Integer
        Get
            Return m_FillBySuburbIDsuburbID
        End Get
        Set(ByVal Value As Integer)
            m_FillBySuburbIDsuburbID = Value
        End Set
    End Property
#End Region

#End Region

#Region "OverRidable Methods"

    ''' <summary>
    ''' Runs the table-style setup and the initial load only at run time. The styles are built
    ''' before the data arrives, so the first rows render with the Company column layout.
    ''' </summary>
    Protected Overrides Sub InitLayout()

        'Must come first
        MyBase.InitLayout()

        'When the control was draged from the toolbox, only InitLayout is called.
        'Therefore, you should check the value of the DesingMode property before setting any control properties or 
        'attempting to retrieve data. Attempting to retrieve data from your form (and thus from your database) enlarges 
        'your Visual Studio .NET project file (.sln), slowing down your project and causing problems.
        If Not Me.DesignMode Then

            ' Must run before myLoadData, so the Company table style exists when the rows are
            ' bound.
            CreateGridTablesStyles()
            myLoadData()
        End If

    End Sub
#End Region

#Region "Methods"

    ''' <summary>
    ''' Builds the Company table style only when the base CreateTableStyles flag is True;
    ''' otherwise the grid keeps whatever styles it already has.
    ''' </summary>
    Public Sub CreateGridTablesStyles()
        'Use the SetDataGridStyle that reads your Table Map file
        'and define properties of each column. 
        If Me.CreateTableStyles = True Then
            SetDataGridStyle(Me)
        End If
    End Sub

    ''' <summary>
    ''' Loads only when FillAtStartup is set; otherwise the grid stays empty until Fill is
    ''' called.
    ''' </summary>
    Overridable Sub myLoadData()
        If Me.FillAtStartup Then
            Fill()
        End If
    End Sub

    'This code was generated based on COMPANY table fill parameters
    Overridable Sub Fill()
        ' Always reloads from the first row: it clears the dataset and resets m_StartRow, so
        ' earlier pages are dropped and the next scroll fetches from offset PageSize. Only
        ' Deklarit.Exception is caught and shown; any other exception reaches the caller, such
        ' as InitLayout.
        Try

            ' Takes the adapter again on every Fill, so the grid follows the factory's current
            ' provider.
            If RALBETO.DataAdapterFactory.Provider IsNot Nothing Then
                daCompanyDataAdapter1 = RALBETO.DataAdapterFactory.GetCompanyDataAdapter
            End If

            'Clear the dataset before refilling it
            dsCompanyDataSet1.Clear()
            ' Keeps the scroll handler's offset in step with the freshly cleared dataset.
            m_StartRow = 0
            If FillByPage Then
                ' "Fill" means no filter and calls FillPage directly. Any other name is
                ' resolved through reflection to the adapter's paged counterpart.
                If Me.FillMethod = "Fill" Then
                    'Populate data by calling pagging enabled Fills method
                    'Function FILL method
                    daCompanyDataAdapter1.FillPage(dsCompanyDataSet1, 0, PageSize)
                Else
                    'You have created your FillBy methods and build your compile so you can now see them here
                    Dim method As Reflection.MethodInfo = daCompanyDataAdapter1.GetType().GetMethod("FillPageBy" + FillMethod.Substring(6))
                    ' The reflected method can be Nothing when the adapter type has no public
                    ' method of that name. It is passed on together with the name, the offset
                    ' 0 and the page size.
                    InvokeFillByMethod(FillMethod, daCompanyDataAdapter1, dsCompanyDataSet1, method, 0, PageSize)

                End If
            Else
                'Populate data by calling non pagging enabled Fills method
                If Me.FillMethod = "Fill" Then
                    ' Without paging, one call loads every matching row, and the scroll
                    ' handler then has nothing more to fetch.
                    daCompanyDataAdapter1.Fill(dsCompanyDataSet1)
                Else
                    'You have created your FillBy methods and build your compile so you can now see them here
                    Dim method As Reflection.MethodInfo = daCompanyDataAdapter1.GetType().GetMethod(Me.FillMethod)
                    ' Without paging, the FillBy name itself is looked up on the adapter, with
                    ' no "FillPageBy" rewrite.
                    InvokeFillByMethod(FillMethod, daCompanyDataAdapter1, dsCompanyDataSet1, method)

                End If
            End If
        Catch myEx As Deklarit.Exception
            ShowMessage(myEx.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fetches one more page starting at startRow into the same dataset. Unlike Fill, it does
    ''' not clear the dataset and does not take a fresh adapter. When FillByPage is False it
    ''' does nothing.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            If FillByPage Then
                If Me.FillMethod = "Fill" Then
                    'Function FILL method
                    daCompanyDataAdapter1.FillPage(dsCompanyDataSet1, startRow, PageSize)
                Else
                    'You have created your FillBy methods and build your compile so you can now see them here
                    Dim method As Reflection.MethodInfo = daCompanyDataAdapter1.GetType().GetMethod("FillPageBy" + FillMethod.Substring(6))
                    ' Uses the same "FillPageBy" name rewrite as Fill, but passes the caller's
                    ' offset instead of 0.
                    InvokeFillByMethod(FillMethod, daCompanyDataAdapter1, dsCompanyDataSet1, method, startRow, PageSize)

                End If
            End If
        Catch myEx As Deklarit.Exception
            ' Errors here come from the scroll handler, so the message box appears while the
            ' user is scrolling.
            ShowMessage(myEx.Message)
        End Try
    End Sub

    'EXCEL type scroll down
    'populates more data when the End of the VSCrollBar is reached 
    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Reacts only when the sender's exact type is VScrollBar; a subclass of it or a
        ' horizontal bar is ignored.
        If sender.GetType().Equals(GetType(VScrollBar)) Then
            Dim vScrBar As ScrollBar = CType(sender, ScrollBar)
            Dim currentValue As Integer
            currentValue = vScrBar.Value

            ' The bottom is reached when the visible span touches Maximum. For example, with
            ' Maximum 100 and LargeChange 10, a Value of 90 gives 100 >= 100 and fetches the
            ' next page, while 89 does nothing.
            If (currentValue + vScrBar.LargeChange) >= vScrBar.Maximum Then
                ' Each trigger asks for the block after m_StartRow, and the offset advances only
                ' when that block brought rows; with PageSize 60 the first bottom reached asks for
                ' offset 60.
                Dim loadedRows As Integer = dsCompanyDataSet1.Company.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsCompanyDataSet1.Company.Rows.Count > loadedRows Then
                    m_StartRow = m_StartRow + m_PageSize
                End If

            End If
            ' Writes back the position read before ReFill ran, after the new rows may have
            ' changed the bar's range.
            vScrBar.Value = currentValue
        End If
    End Sub

#End Region

#Region "SetDataGridStyle"
    ' Used to build table style for Company table
    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
        ' Builds the style only when the grid has none, so a table style added earlier, for
        ' example in the designer, is kept instead.
        If Me.TableStyles.Count = 0 Then
            Me.TableStyles.Clear()

            ' Add a DataGridTableStyle instance.
            ' The style is built from dataGrid1's appearance, but it is added to this grid's
            ' own TableStyles.
            Me.TableStyles.Add(GetTableStyleCompany(dataGrid1))

        End If
    End Sub 'SetDataGridStyle

    ''' <summary>
    ''' The DataGrid applies a table style only when its MappingName equals the bound table's
    ''' name, and it applies each column style only when that style's MappingName equals a
    ''' column name. With this style in use, only the columns added here are shown, in this
    ''' order.
    ''' </summary>
    Private Function GetTableStyleCompany(ByVal dataGrid As DataGrid) As DataGridTableStyle

        ' Create a DataGridTableStyle.
        Dim ts As New DataGridTableStyle
        ts.MappingName = "Company"

        Dim cs1 As DataGridColumnStyle = Nothing


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Name"
        cs1.MappingName = "CompanyName"
        cs1.ReadOnly = False
        cs1.Width = 450
        ' Add takes a DataGridColumnStyle; the CType only checks that the instance is the
        ' expected column type.
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Address"
        cs1.MappingName = "CompanyAddress"
        cs1.ReadOnly = False
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        ' Numeric ID columns are right-aligned and editable. Their matching name and
        ' description columns further down are ReadOnly.
        cs1.Alignment = HorizontalAlignment.Right
        cs1.HeaderText = "Suburb ID"
        cs1.MappingName = "SuburbID"
        cs1.ReadOnly = False
        cs1.Width = 81
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Suburb Name"
        cs1.MappingName = "SuburbName"
        ' A looked-up value shown beside SuburbID; ReadOnly keeps users from editing it in the
        ' grid.
        cs1.ReadOnly = True
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Suburb Postcode"
        cs1.MappingName = "SuburbPostcode"
        cs1.ReadOnly = True
        cs1.Width = 135
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.Alignment = HorizontalAlignment.Right
        cs1.HeaderText = "State ID"
        cs1.MappingName = "StateID"
        cs1.ReadOnly = False
        cs1.Width = 72
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "State Name"
        cs1.MappingName = "StateName"
        cs1.ReadOnly = True
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Postal Address"
        cs1.MappingName = "CompanyPostalAddress"
        cs1.ReadOnly = False
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Website"
        cs1.MappingName = "CompanyWebsite"
        cs1.ReadOnly = False
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Phone"
        ' The header reads "Company Phone" while the data column is CompanyTel; binding
        ' follows MappingName, not HeaderText.
        cs1.MappingName = "CompanyTel"
        cs1.ReadOnly = False
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Fax"
        cs1.MappingName = "CompanyFax"
        cs1.ReadOnly = False
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Email Address"
        cs1.MappingName = "CompanyEmailAddress"
        cs1.ReadOnly = False
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.Alignment = HorizontalAlignment.Right
        cs1.HeaderText = "Company Type ID"
        cs1.MappingName = "CompanyTypeID"
        cs1.ReadOnly = False
        cs1.Width = 135
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Type"
        cs1.MappingName = "CompanyTypeDesc"
        cs1.ReadOnly = True
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.Alignment = HorizontalAlignment.Right
        cs1.HeaderText = "Group ID"
        cs1.MappingName = "GroupID"
        cs1.ReadOnly = False
        cs1.Width = 72
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Group Name"
        cs1.MappingName = "GroupName"
        cs1.ReadOnly = True
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.Alignment = HorizontalAlignment.Right
        cs1.HeaderText = "Company Pricing Level"
        cs1.MappingName = "CompanyPricingLevel"
        cs1.ReadOnly = False
        cs1.Width = 189
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        ' A check-box column, so CompanyInactive shows as a tick rather than as text.
        cs1 = New DataGridBoolColumn
        cs1.HeaderText = "Company Inactive"
        cs1.MappingName = "CompanyInactive"
        cs1.ReadOnly = False
        cs1.Width = 144
        ts.GridColumnStyles.Add(CType(cs1, DataGridBoolColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.Alignment = HorizontalAlignment.Right
        cs1.HeaderText = "Company Truck Run No"
        cs1.MappingName = "CompanyTruckRunNo"
        cs1.ReadOnly = False
        cs1.Width = 180
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.Alignment = HorizontalAlignment.Right
        cs1.HeaderText = "Company Delivery Priority"
        cs1.MappingName = "CompanyDeliveryPriority"
        cs1.ReadOnly = False
        cs1.Width = 225
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.Alignment = HorizontalAlignment.Right
        cs1.HeaderText = "Company Terminal No"
        cs1.MappingName = "CompanyTerminalNo"
        cs1.ReadOnly = False
        cs1.Width = 171
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.Alignment = HorizontalAlignment.Right
        With CType(cs1, DataGridTextBoxColumn)
            ' "F2" shows two decimals: a rebate of 12.5 displays as 12.50 and 3 as 3.00.
            .Format = "F2"
        End With
        cs1.HeaderText = "Company Rebate"
        cs1.MappingName = "CompanyRebate"
        cs1.ReadOnly = False
        cs1.Width = 126
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Code"
        cs1.MappingName = "CompanyCode"
        cs1.ReadOnly = False
        cs1.Width = 180
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        Dim dcs1 As New DataGridDateTimePickerColumn
        dcs1.ShowCheckBox = True
        ' The custom pattern only takes effect because Format is set to Custom on the next
        ' line. It shows the day without a leading zero, a two-digit month, a four-digit year
        ' and a 12-hour time with AM or PM.
        dcs1.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        dcs1.Picker.Format = DateTimePickerFormat.Custom
        ' Assigned to the base-typed variable so the shared properties below are set the same
        ' way as on the text columns; it is added without a cast.
        cs1 = dcs1

        cs1.HeaderText = "Company Edit Date"
        cs1.MappingName = "CompanyEditDate"
        cs1.ReadOnly = False
        cs1.Width = 153
        ts.GridColumnStyles.Add(cs1)


        cs1 = New DataGridTextBoxColumn
        cs1.Alignment = HorizontalAlignment.Right
        cs1.HeaderText = "Company CR Hold"
        ' The header says "CR Hold" but the bound column is CompanyStatus.
        cs1.MappingName = "CompanyStatus"
        cs1.ReadOnly = False
        cs1.Width = 135
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Credit Days"
        cs1.MappingName = "CompanyCreditDays"
        cs1.ReadOnly = False
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Note"
        cs1.MappingName = "CompanyNote"
        cs1.ReadOnly = False
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridBoolColumn
        cs1.HeaderText = "Company Requires Order No"
        cs1.MappingName = "CompanyRequiresOrderNo"
        cs1.ReadOnly = False
        cs1.Width = 225
        ts.GridColumnStyles.Add(CType(cs1, DataGridBoolColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Standing Order No"
        cs1.MappingName = "CompanyStandingOrderNo"
        cs1.ReadOnly = False
        cs1.Width = 225
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        ' A new picker instance is put in the reused variable; the Short format shows the date
        ' only, with no time.
        dcs1 = New DataGridDateTimePickerColumn
        dcs1.ShowCheckBox = True
        dcs1.Picker.Format = DateTimePickerFormat.Short
        cs1 = dcs1

        cs1.HeaderText = "Company Standing Order No Date"
        cs1.MappingName = "CompanyStandingOrderNoDate"
        cs1.ReadOnly = False
        cs1.Width = 270
        ts.GridColumnStyles.Add(cs1)


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Custom Text1"
        cs1.MappingName = "CompanyCustomText1"
        cs1.ReadOnly = False
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Custom Text2"
        cs1.MappingName = "CompanyCustomText2"
        cs1.ReadOnly = False
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Custom Text3"
        cs1.MappingName = "CompanyCustomText3"
        cs1.ReadOnly = False
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Custom Text4"
        cs1.MappingName = "CompanyCustomText4"
        cs1.ReadOnly = False
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        cs1 = New DataGridTextBoxColumn
        cs1.HeaderText = "Company Custom Text5"
        cs1.MappingName = "CompanyCustomText5"
        cs1.ReadOnly = False
        cs1.Width = 450
        ts.GridColumnStyles.Add(CType(cs1, DataGridTextBoxColumn))


        ' Set other properties.
        ts.AlternatingBackColor = dataGrid.AlternatingBackColor
        ' The colours and flags are copied from the grid when the style is built, which is
        ' during InitLayout. Later changes to the grid's own appearance do not carry into this
        ' style.
        ts.BackColor = dataGrid.BackColor
        ts.ForeColor = dataGrid.ForeColor
        ts.GridLineColor = dataGrid.GridLineColor
        ts.HeaderBackColor = dataGrid.HeaderBackColor
        ts.HeaderFont = dataGrid.HeaderFont
        ts.HeaderForeColor = dataGrid.HeaderForeColor
        ts.LinkColor = dataGrid.LinkColor
        ts.SelectionBackColor = dataGrid.SelectionBackColor
        ts.SelectionForeColor = dataGrid.SelectionForeColor
        ts.AllowSorting = dataGrid.AllowSorting
        ts.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
        ts.GridLineStyle = dataGrid.GridLineStyle
        ' Copies the grid's ReadOnly setting to the table style as a whole, in addition to the
        ' per-column ReadOnly flags set above.
        ts.ReadOnly = dataGrid.ReadOnly
        ts.RowHeadersVisible = dataGrid.RowHeadersVisible

        ' The returned style is added to TableStyles only by SetDataGridStyle, and only when
        ' none exists yet.
        Return ts
    End Function
#End Region

End Class
#End Region

#End Region
#End Region
