Option Strict On
Option Explicit On 

Imports System.Windows
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing
Imports System.Data
Imports System.Data.SqlClient


'''<summary>
'''Provides a Grid that can display data in SuburbSearch.
'''</summary>
''' <summary>
''' Shows the suburbs that match a search text in a read-only, three-column grid. The constructor
''' gets an adapter from the factory and binds the grid to a DataView over the dataset's Suburb
''' table. When the control is laid out at run time, it builds the column styles and, if
''' FillAtStartup is set, runs Fill. Fill clears the dataset and loads either everything or only the
''' first page. After that, each scroll to the bottom calls ReFill to add the next page, and
''' m_StartRow tracks the offset between these calls.
''' </summary>
Public Class SuburbSearchDataGrid
    Inherits Deklarit.Components.DeklaritDataGrid

    #Region "Data Members"
        Protected dsSuburbSearchDataSet1 As RALBETO.SuburbSearchDataSet
        Protected daSuburbSearchDataAdapter1 As RALBETO.ISuburbSearchDataAdapter
        Protected dv1 As DataView

        ''' <summary>
        ''' Passed to the adapter on every Fill and ReFill; setting it has no effect on shown rows
        ''' until Fill runs again.
        ''' </summary>
        Protected m_ParametertxtSearchSuburb as String = ""

        protected m_FillByPage as Boolean = true
        protected m_PageSize as Integer = 60
        ''' <summary>
        ''' Row offset of the last page loaded; Fill resets it to 0 and each scroll to the bottom
        ''' that loads rows advances it by m_PageSize.
        ''' </summary>
        protected m_StartRow as Integer = 0

    #End Region


    #Region "Constructors"
        Public Sub New()

                '... Create Provider
                If RALBETO.DataAdapterFactory.Provider Is Nothing Then
                    ' A default factory is installed only when none exists yet, so a provider set
                    ' earlier by the application is kept.
                    RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory()
                End If

                If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
                    '... Create DataAdapter
                    daSuburbSearchDataAdapter1 = RALBETO.DataAdapterFactory.GetSuburbSearchDataAdapter()
                End If

            '... Create a DataSet
           
            dsSuburbSearchDataSet1 = New RALBETO.SuburbSearchDataSet()

            ' The grid binds to this view rather than to the table directly, and the view always
            ' wraps the Suburb table of the current dataset.
            dv1 = New DataView()
            dv1.Table = dsSuburbSearchDataSet1.Suburb
			DataSource = dv1
			SetGridProperties(CType(daSuburbSearchDataAdapter1, IDataAdapter), dsSuburbSearchDataSet1)
            ' This hook drives paging: reaching the bottom of the scroll range loads the next
            ' page.
            AddHandler Me.VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged

        End Sub

    #End Region


    #Region "Properties"

        <Category("Deklarit Work With ")> _
        <Browsable(False)> _
        Public Overridable Property DataSet() As RALBETO.SuburbSearchDataSet
            Get
                Return dsSuburbSearchDataSet1
            End Get
            Set(ByVal Value As RALBETO.SuburbSearchDataSet)
                dsSuburbSearchDataSet1 = Value
                dv1.Table = dsSuburbSearchDataSet1.Suburb
            End Set
        End Property

        <Category("Deklarit Work With ")> _
        <Browsable(False)> _
        Public Overridable ReadOnly Property DataAdapter() As RALBETO.ISuburbSearchDataAdapter
            Get
                Return daSuburbSearchDataAdapter1
            End Get
        End Property

        <Category("Deklarit Work With ")> _
        <Browsable(False)> _
        Public Overridable ReadOnly Property DataView() As DataView
            Get
                Return dv1
            End Get
        End Property

        ''' <summary>
        ''' DefaultValue only tells the designer when to skip serializing the property; the real
        ''' default comes from the field initializer, which must stay in step with it.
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

        <DefaultValue(60)> _
        Public Overridable Property PageSize() As Integer
            Get
                Return m_PageSize
            End Get
            Set(ByVal Value As Integer)
                m_PageSize = Value
            End Set
        End Property
       
        '--- Parameters

        <Category("DeKlarit Data Provider Parameters")> _
         Public Overridable Property ParametertxtSearchSuburb() As String
            Get
                Return m_ParametertxtSearchSuburb
            End Get
            Set(ByVal Value As String)
                m_ParametertxtSearchSuburb = Value
            End Set
        End Property

    #End Region


    #Region "Methods"

        Protected Overrides Sub InitLayout()
            MyBase.InitLayout()
            ' Skipped in design mode so the designer never queries the database.
            If Not Me.DesignMode Then
                ' Styles are created before the data loads, so the first rows already appear with
                ' the custom columns.
                CreateGridTablesStyles()
                myLoadData()
            End If

        End Sub
        Public Sub CreateGridTablesStyles()
             ' Runs only when the CreateTableStyles switch is on, so callers can supply their own
             ' styles instead.
             If CreateTableStyles Then
                 SetDataGridStyle(Me)
             End If

         End Sub

        Public Overridable Sub myLoadData()
            If Me.FillAtStartup Then
                Me.Fill()
            End If
        End Sub
       
        Public Overridable Sub Fill()
            Try
                '... Create DataAdapter
                If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
                    ' The adapter is fetched again on every Fill, so a provider changed after
                    ' construction takes effect here.
                    daSuburbSearchDataAdapter1 = RALBETO.DataAdapterFactory.GetSuburbSearchDataAdapter()
                End If

                ' Clearing the rows and resetting the offset makes a new search start from the
                ' first page instead of adding to the old results.
                dsSuburbSearchDataSet1.Clear()
                m_StartRow = 0
                ' With paging on, only rows 0 to PageSize-1 are requested; for example, with the
                ' default of 60 that is rows 0 to 59.
                If FillByPage

                    daSuburbSearchDataAdapter1.FillPage(dsSuburbSearchDataSet1 _
, m_ParametertxtSearchSuburb _
, 0 _
, PageSize _
)
               
                Else
                    daSuburbSearchDataAdapter1.Fill( _
dsSuburbSearchDataSet1, _
m_ParametertxtSearchSuburb _
)
                
                End If
				
            Catch ex As Deklarit.Exception
                ShowMessage(ex.Message)
            End Try
        End Sub

        Public Overridable Sub ReFill(ByVal startRow As Integer)
            Try

                ' The dataset is not cleared here, so rows already loaded stay in place; when
                ' paging is off, this method does nothing.
                If FillByPage

                    daSuburbSearchDataAdapter1.FillPage(dsSuburbSearchDataSet1 _
, m_ParametertxtSearchSuburb _
, startRow _
, PageSize _
)
           
                End If

            Catch ex As Deklarit.Exception
                ShowMessage(ex.Message)
            End Try

        End Sub
        
        Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Compares the exact runtime type, so this reacts only to the vertical bar.
            If sender.GetType().Equals(GetType(System.Windows.Forms.VScrollBar)) Then
                Dim sb As System.Windows.Forms.ScrollBar = CType(sender, System.Windows.Forms.ScrollBar)
                Dim firstValue As Integer = sb.Value
                ' True once the visible window reaches the end of the range; for example, Maximum
                ' 60, LargeChange 20 and Value 40 give 40+20 >= 60, so rows 60 to 119 are requested
                ' and the offset moves from 0 to 60 only if rows came.
                If sb.Value + sb.LargeChange >= sb.Maximum Then
                    '... Add Another Page
                    Dim loadedRows As Integer = dsSuburbSearchDataSet1.Suburb.Rows.Count
                    ReFill(m_StartRow + m_PageSize)
                    If dsSuburbSearchDataSet1.Suburb.Rows.Count > loadedRows Then
                        m_StartRow = m_StartRow + m_PageSize
                    End If
                End If
                ' Adding rows changes the scroll range, so the position the user scrolled to is
                ' put back.
                sb.Value = firstValue
            End If
        End Sub


        Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)

            ' Styles are built only when none exist, so styles added in the designer or in code
            ' are left untouched.
            If Me.TableStyles.Count = 0 Then
                Me.TableStyles.Clear()


                '... Suburb

                'Add the DataGridTableStyle instances to 
                'the GridTableStylesCollection.

                Me.TableStyles.Add(GetTableStyleSuburb(dataGrid1))

            End If
        End Sub

        Private Function GetTableStyleSuburb(ByVal dataGrid As DataGrid) As DataGridTableStyle

            '... Suburb
            Dim ts_Suburb As New DataGridTableStyle()
            ' The DataGrid applies a table style only when its MappingName equals the bound
            ' table's name, so this must stay "Suburb".
            ts_Suburb.MappingName = "Suburb"

            Dim dgc_SuburbID As DataGridColumnStyle = Nothing

            Dim dgc_SuburbName As DataGridColumnStyle = Nothing

            Dim dgc_SuburbPostcode As DataGridColumnStyle = Nothing


            '... SuburbID
            dgc_SuburbID = New DataGridTextBoxColumn()
            With dgc_SuburbID
                .Alignment = HorizontalAlignment.Right
                .HeaderText = "Suburb ID"
                ' Column MappingNames must equal the DataColumn names, or the column is not shown.
                .MappingName = "SuburbID"
                .ReadOnly = True
                .Width = 81
            End With
            ts_Suburb.GridColumnStyles.Add(dgc_SuburbID)

            '... SuburbName
            dgc_SuburbName = New DataGridTextBoxColumn()
            With dgc_SuburbName
                .HeaderText = "Suburb Name"
                .MappingName = "SuburbName"
                .ReadOnly = True
                .Width = 450
            End With
            ts_Suburb.GridColumnStyles.Add(dgc_SuburbName)

            '... SuburbPostcode
            dgc_SuburbPostcode = New DataGridTextBoxColumn()
            With dgc_SuburbPostcode
                .HeaderText = "Suburb Postcode"
                .MappingName = "SuburbPostcode"
                .ReadOnly = True
                .Width = 135
            End With
            ts_Suburb.GridColumnStyles.Add(dgc_SuburbPostcode)

            ' A custom table style replaces the grid's own appearance settings, so each one is
            ' copied from the grid to keep the look the grid was configured with.
            ts_Suburb.AlternatingBackColor = dataGrid.AlternatingBackColor

            ts_Suburb.BackColor = dataGrid.BackColor

            ts_Suburb.ForeColor = dataGrid.ForeColor
            ts_Suburb.GridLineColor = dataGrid.GridLineColor
            ts_Suburb.HeaderBackColor = dataGrid.HeaderBackColor

            ts_Suburb.HeaderFont = dataGrid.HeaderFont

            ts_Suburb.HeaderForeColor = dataGrid.HeaderForeColor
            ts_Suburb.LinkColor = dataGrid.LinkColor
            ts_Suburb.SelectionBackColor = dataGrid.SelectionBackColor
            ts_Suburb.SelectionForeColor = dataGrid.SelectionForeColor
            ts_Suburb.AllowSorting = dataGrid.AllowSorting
            ts_Suburb.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
            ts_Suburb.GridLineStyle = dataGrid.GridLineStyle
            ts_Suburb.ReadOnly = dataGrid.ReadOnly
            ts_Suburb.RowHeadersVisible = dataGrid.RowHeadersVisible

            Return ts_Suburb

        End Function
   

    #End Region

End Class
