Option Explicit On 

Imports RALBETO
Imports Deklarit.Components ' Namespace da DeklaritDataGrid
Imports Deklarit
Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' Grid bound to the ProductGroup table of its own dataset through dv1. It loads rows from the
''' adapter at startup and appends further pages when the vertical scroll bar nears its end.
''' </summary>
Public Class ProductGroupDataGrid
    Inherits DeklaritDataGrid

    '------------------------------------------------------------------------------------------
    ' CLASS DATAADAPTER E DATASET
    '------------------------------------------------------------------------------------------

    ' Questa classe fissa i DataAdapter e il DataSet associato
    Protected dsProductGroupDataSet1 As RALBETO.ProductGroupDataSet
    ''' <summary>
    ''' Reassigned from the factory on every Fill, so it holds the adapter of the most recent load.
    ''' </summary>
    Protected daProductGroupDataAdapter1 As RALBETO.IProductGroupDataAdapter
    ''' <summary>
    ''' View over the ProductGroup table; it is the grid's DataSource, so the grid shows whatever
    ''' rows that table holds.
    ''' </summary>
    Protected dv1 As DataView

    ' Costruttore della classe
    Sub New()
        MyBase.New()

        ' Per utilizzare il Designer nei DataGrid va richiamato il metodo descritto dalla prossima riga per creare l'oggetto DataAdapter
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then
            ' The provider is reached through the RALBETO.DataAdapterFactory type, so a provider set
            ' here is seen by every other grid. A provider the application set earlier is kept.
            RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory()
        End If
        If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
            ' Taken here so the base grid receives an adapter before any load; Fill asks the
            ' factory again.
            daProductGroupDataAdapter1 = RALBETO.DataAdapterFactory.GetProductGroupDataAdapter()
        End If

        ' istanzio il DataSet
        dsProductGroupDataSet1 = New RALBETO.ProductGroupDataSet()

        ' Creo una nuova DataView che mi servirà per linkare i dati allo schermo
        dv1 = New DataView()
        ' Associo alla DataView la DataTable creata dal mio oggetto DataSet
        dv1.Table = dsProductGroupDataSet1.ProductGroup

        ' Collego la datasource del datagrid al mio oggetto DataView
        MyBase.DataSource = dv1

        ' Definisco il DataAdapter ed il DataSet da utilizzare per gli aggiornamenti:
        ' è sufficiente valorizzare le rispettive proprietà del DataGrid
        MyBase.SetGridProperties(daProductGroupDataAdapter1, dsProductGroupDataSet1)

        ' Aggiungo il supporto per lo scrolling nella griglia
        AddHandler VertScrollBar.ValueChanged, AddressOf Me.VertScrollBar_ValueChanged
    End Sub 'New

    'Definizione della proprietà DataSet esposta nel designer di Visual Studio.NET per permettere oltre la lettura
    ' anche la scrittura. Usata internamente in sostituzione della variabile dichiarata come Public 
    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable Property DataSet() As RALBETO.ProductGroupDataSet
        Get
            Return dsProductGroupDataSet1
        End Get
        Set(ByVal Value As RALBETO.ProductGroupDataSet)
            ' dv1 is rebound to the new dataset's table, so the grid shows what Fill and ReFill
            ' load into it.
            dsProductGroupDataSet1 = Value
            dv1.Table = dsProductGroupDataSet1.ProductGroup
        End Set
    End Property

    'Definizione della proprietà Data Adapter, in sola lettura.
    ' Usata internamente in sostituzione della variabile dichiarata come Public
    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.IProductGroupDataAdapter
        Get
            ' Returns the adapter currently held, which Fill may have swapped for a new one from
            ' the factory.
            Return daProductGroupDataAdapter1
        End Get
    End Property

    'Definizione della proprietà Data View, in sola lettura.
    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property [DataView]() As DataView
        Get
            ' Callers can set a filter or sort on this view; the grid is bound to it, so it shows
            ' the result.
            Return dv1
        End Get
    End Property

    '------------------------------------------------------------------------------------------
    ' CLASS PAGINATION
    '------------------------------------------------------------------------------------------
    Protected m_FillMethod As String = "Fill"
    ''' <summary>
    ''' When False, Fill loads all rows at once and ReFill loads nothing.
    ''' </summary>
    Protected m_FillByPage As Boolean = True 'Indica se il datagrid deve riempirsi automaticamente, per pagine
    Protected m_PageSize As Integer = 60 'Indica le dimensioni della pagina
    ''' <summary>
    ''' Row offset of the last page loaded; Fill resets it to 0 and each scroll to the end that
    ''' loads rows adds PageSize.
    ''' </summary>
    Protected m_StartRow As Integer = 0 'Indica la prima riga da estrarre nel riempimento per pagine

    '------------------------------------------------------------------------------------------
    ' CLASS FILL_METHODS 
    '------------------------------------------------------------------------------------------
    ' Definizione della proprietà FillMethod esposta nel designer di Visual Studio.NET per permettere 
    ' l'utilizzatore del componente di poter scegliere un suo metodo. La proprietà è di tipo FillMethodsConverter.
    <Category("Deklarit Work With "), TypeConverter(GetType(DeklaritDataGrid.FillMethodsConverter)), DefaultValue("Fill")> _
    Public Overridable Property FillMethod() As String
        Get
            Return m_FillMethod
        End Get
        Set(ByVal Value As String)
            ' "Fill" selects the adapter's own Fill or FillPage, and any other name is called by
            ' reflection. In paged mode the name's first six characters are replaced by
            ' "FillPageBy", so "FillByCode" looks for "FillPageByCode". A name shorter than six
            ' characters makes Substring throw, and the Deklarit.Exception handler does not catch
            ' that.
            m_FillMethod = Value
        End Set
    End Property

    ' la gestione del paging
    <DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return m_FillByPage
        End Get
        Set(ByVal Value As Boolean)
            m_FillByPage = Value
        End Set
    End Property

    ' la dimensione della pagina
    <DefaultValue(60)> _
    Public Overridable Property PageSize()As Integer
        Get
            Return m_PageSize
        End Get
        Set(ByVal Value As Integer)
            ' Number of rows per request: the first page is rows 0 to PageSize-1, and each scroll
            ' to the end asks for the next PageSize rows. With 60, the second page starts at row
            ' 60.
            m_PageSize = Value
        End Set
    End Property

    '------------------------------------------------------------------------------------------
    ' CLASS METHODS 
    '------------------------------------------------------------------------------------------

    ' Verrà sovrascritto per inizializzare lo schermo
    Protected Overrides Sub InitLayout()
        ' Runs when the control's layout is first set up; in the Visual Studio designer nothing is
        ' styled or loaded.
        MyBase.InitLayout()

        ' Se non sto utilizzando il disegnatore carico i dati
        If Not Me.DesignMode Then
            ' Il DataGridStyle viene definito prima del caricamento dei dati
            CreateGridTablesStyles()
            ' Styles come first so the columns are defined by the time rows arrive.
            myLoadData()
        End If
    End Sub 'InitLayout

    'PRINT FORM [INIZIO]
    Public Sub CreateGridTablesStyles()
        ' CreateTableStyles is a base grid setting; when it is False the grid keeps whatever table
        ' styles it already has.
        If CreateTableStyles Then
            SetDataGridStyle(Me)
        End If
    End Sub
    'PRINT FORM [FINE]

    'Carico i dati nella griglia
    Public Overridable Sub myLoadData() 'FillAtStartup
        ' FillAtStartup is a base grid setting; when False the grid stays empty until Fill is
        ' called.
        If FillAtStartup Then
            Fill()
        End If
    End Sub
    ''' <summary>
    ''' Full reload: clears the dataset, restarts paging from row 0 and loads either the first page
    ''' or every row, depending on FillByPage and FillMethod. Only Deklarit.Exception is caught and
    ''' shown; any other exception reaches the caller.
    ''' </summary>
    Public Overridable Sub Fill()
        Try
            ' Per utilizzare il Designer nei DataGrid va richiamato il metodo descritto dalla prossima riga per creare l'oggetto DataAdapter
            If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
                daProductGroupDataAdapter1 = RALBETO.DataAdapterFactory.GetProductGroupDataAdapter()
            End If

            ' Azzero lo StartRow
            dsProductGroupDataSet1.Clear()
            ' Without this, the next scroll would ask for a page after the offset reached in the
            ' previous load rather than after the first page.
            m_StartRow = 0

            ' valorizzo la Data Table con i dati ricavati dal metodo di accesso
            If FillByPage Then
                If FillMethod = "Fill" Then
                    ' First page: rows 0 to PageSize-1.
                    daProductGroupDataAdapter1.FillPage(dsProductGroupDataSet1, 0, PageSize)
                Else
                    ' GetMethod returns Nothing when the adapter has no public method with the
                    ' paged name, and m is passed on as it is.
                    Dim m As System.Reflection.MethodInfo = daProductGroupDataAdapter1.GetType().GetMethod("FillPageBy" & FillMethod.Substring(6))
                    InvokeFillByMethod(FillMethod, daProductGroupDataAdapter1, dsProductGroupDataSet1, m, 0, PageSize)
                End If
            Else
                If FillMethod = "Fill" Then
                    ' Non-paged: all rows come in one call, and later scrolling does not load
                    ' more.
                    daProductGroupDataAdapter1.Fill(dsProductGroupDataSet1)
                Else
                    Dim m As System.Reflection.MethodInfo = daProductGroupDataAdapter1.GetType().GetMethod(FillMethod)
                    InvokeFillByMethod(FillMethod, daProductGroupDataAdapter1, dsProductGroupDataSet1, m)
                End If
            End If
        Catch e As Deklarit.Exception
            'Visualizzazione dell'errore 	
            ShowMessage(e.Message)
        End Try
    End Sub 'Fill

    ''' <summary>
    ''' Loads one more page starting at startRow without clearing the dataset first, unlike Fill. It
    ''' does nothing when FillByPage is False, and it uses the adapter from the last Fill without
    ''' asking the factory again.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            ' valorizzo la Data Table con i dati ricavati dal metodo di accesso
            If FillByPage Then
                If FillMethod = "Fill" Then
                    ' Same call as the first page in Fill, with startRow as the offset.
                    daProductGroupDataAdapter1.FillPage(dsProductGroupDataSet1, startRow, PageSize)
                Else
                    Dim m As System.Reflection.MethodInfo = daProductGroupDataAdapter1.GetType().GetMethod("FillPageBy" & FillMethod.Substring(6))
                    InvokeFillByMethod(FillMethod, daProductGroupDataAdapter1, dsProductGroupDataSet1, m, startRow, PageSize)
                End If
            End If
        Catch e As Deklarit.Exception
            'Visualizzazione dell'errore 	
            ShowMessage(e.Message)
        End Try
    End Sub 'ReFill

    ' Gestisce lo scorrimento sulla tabella
    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Exact type match: only a VScrollBar itself passes, not a subclass of it.
        If (sender.GetType.Equals(GetType(VScrollBar))) Then
            Dim s As ScrollBar = CType(sender, ScrollBar)
            Dim curValue As Integer = s.Value
            ' Near-bottom test: with Maximum 100 and LargeChange 20, values of 80 and above
            ' trigger a load. Rows 60 to 119 are requested with the default PageSize, and
            ' m_StartRow goes from 0 to 60 only if some of them arrive.
            If ((s.Value + s.LargeChange) >= s.Maximum) Then
                Dim loadedRows As Integer = dsProductGroupDataSet1.ProductGroup.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsProductGroupDataSet1.ProductGroup.Rows.Count > loadedRows Then
                    m_StartRow += m_PageSize
                End If
            End If
            ' Puts back the position read before ReFill, in case the new rows moved the scroll
            ' bar.
            s.Value = curValue
        End If
    End Sub 'VertScrollBar_ValueChanged

    '------------------------------------------------------------------------------------------
    ' CLASS GRAPHICS
    '------------------------------------------------------------------------------------------

    ' Carica gli oggetti grafici necessari per la visualizzazione dei dati nella griglia
    Private Sub SetDataGridStyle(ByVal dataGrid1 As Windows.Forms.DataGrid)
        ' Styles are built only when the collection is empty, so a style already present (from the
        ' designer or an earlier call) is kept and columns are not added twice.
        If TableStyles.Count = 0 Then
            'ripulisce lo stile per evitare doppioni sulle colonne
            TableStyles.Clear()
            ' Definisco il grafico della griglia
            'Aggiunge nuovi stili
            TableStyles.Add(GetTableStyleProductGroup(dataGrid1))
        End If
    End Sub
    Private Function GetTableStyleProductGroup(ByVal dataGrid As System.Windows.Forms.DataGrid) As System.Windows.Forms.DataGridTableStyle
        Dim tsProductGroup As New DataGridTableStyle
        ' Must equal the name of the DataTable behind dv1, otherwise the grid does not apply this
        ' style.
        tsProductGroup.MappingName = "ProductGroup"

        Dim BoolCol As DataGridColumnStyle = Nothing
        Dim TextCol As DataGridTextBoxColumn = Nothing

        TextCol = New DataGridTextBoxColumn()
        TextCol.HeaderText = "Description"
        ' Must match a column of the ProductGroup table for its values to appear; HeaderText is
        ' only the label.
        TextCol.MappingName = "ProductGroupDescription"
        TextCol.ReadOnly = False
        TextCol.Width = 450
        tsProductGroup.GridColumnStyles.Add(TextCol)

        ' Declared as the base DataGridColumnStyle, so only members common to all column styles
        ' are set on it.
        BoolCol = New DataGridBoolColumn()
        BoolCol.HeaderText = "Active"
        BoolCol.MappingName = "ProductGroupActive"
        BoolCol.ReadOnly = False
        BoolCol.Width = 54
        tsProductGroup.GridColumnStyles.Add(BoolCol)

        'copia propietà della datagrid
        tsProductGroup.AlternatingBackColor = dataGrid.AlternatingBackColor
        ' A table style's appearance settings take the place of the grid's own, so they are copied
        ' from the grid to keep the colours and fonts set on it.
        tsProductGroup.BackColor = dataGrid.BackColor
        tsProductGroup.ForeColor = dataGrid.ForeColor
        tsProductGroup.GridLineColor = dataGrid.GridLineColor
        tsProductGroup.HeaderBackColor = dataGrid.HeaderBackColor
        tsProductGroup.HeaderFont = dataGrid.HeaderFont
        tsProductGroup.HeaderForeColor = dataGrid.HeaderForeColor
        tsProductGroup.LinkColor = dataGrid.LinkColor
        tsProductGroup.SelectionBackColor = dataGrid.SelectionBackColor
        tsProductGroup.SelectionForeColor = dataGrid.SelectionForeColor
        tsProductGroup.AllowSorting = dataGrid.AllowSorting
        tsProductGroup.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
        tsProductGroup.GridLineStyle = dataGrid.GridLineStyle
        ' A read-only grid therefore makes the style read-only, even though both columns are set
        ' editable above.
        tsProductGroup.ReadOnly = dataGrid.ReadOnly
        tsProductGroup.RowHeadersVisible = dataGrid.RowHeadersVisible

        ' Mette il grafico nella collection
        Return tsProductGroup
    End Function 'GetTableStyleProductGroup

End Class 'ProductGroupDataGrid
