Option Explicit On 

Imports RALBETO
Imports Deklarit.Components ' Namespace da DeklaritDataGrid
Imports Deklarit
Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' Grid bound to the ProductPackaging table of its own dataset. It is filled at startup and
''' extended page by page when the vertical scroll bar reaches its end.
''' </summary>
Public Class ProductPackagingDataGrid
    Inherits DeklaritDataGrid

    '------------------------------------------------------------------------------------------
    ' CLASS DATAADAPTER E DATASET
    '------------------------------------------------------------------------------------------

    ' Questa classe fissa i DataAdapter e il DataSet associato
    Protected dsProductPackagingDataSet1 As RALBETO.ProductPackagingDataSet
    ''' <summary>
    ''' Taken from the factory in the constructor and again at each Fill.
    ''' </summary>
    Protected daProductPackagingDataAdapter1 As RALBETO.IProductPackagingDataAdapter
    ''' <summary>
    ''' DataSource of the grid; every row in the dataset's ProductPackaging table shows through it.
    ''' </summary>
    Protected dv1 As DataView

    ' Costruttore della classe
    Sub New()
        MyBase.New()

        ' Per utilizzare il Designer nei DataGrid va richiamato il metodo descritto dalla prossima riga per creare l'oggetto DataAdapter
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then
            ' Without a provider, one is created by name from the type
            ' RALBETO.SimpleDataAdapterFactory in the assembly RALBETO. That assembly
            ' must be loadable at run time, or CreateInstance throws.
            Dim hContainer As System.Runtime.Remoting.ObjectHandle = Activator.CreateInstance("RALBETO", "RALBETO.SimpleDataAdapterFactory")
            ' CreateInstance returns an ObjectHandle, and Unwrap gives the factory object itself,
            ' which becomes the shared provider for all grids.
            RALBETO.DataAdapterFactory.Provider = hContainer.Unwrap()
        End If
        ' Runs without checking the provider, since by now the branch above has assigned one if
        ' none existed.
        daProductPackagingDataAdapter1 = RALBETO.DataAdapterFactory.GetProductPackagingDataAdapter()

        ' istanzio il DataSet
        dsProductPackagingDataSet1 = New RALBETO.ProductPackagingDataSet()

        ' Creo una nuova DataView che mi servirà per linkare i dati allo schermo
        dv1 = New DataView()
        ' Associo alla DataView la DataTable creata dal mio oggetto DataSet
        dv1.Table = dsProductPackagingDataSet1.ProductPackaging

        ' Collego la datasource del datagrid al mio oggetto DataView
        MyBase.DataSource = dv1

        ' Definisco il DataAdapter ed il DataSet da utilizzare per gli aggiornamenti:
        ' è sufficiente valorizzare le rispettive proprietà del DataGrid
        MyBase.SetGridProperties(daProductPackagingDataAdapter1, dsProductPackagingDataSet1)

        ' Aggiungo il supporto per lo scrolling nella griglia
        AddHandler VertScrollBar.ValueChanged, AddressOf Me.VertScrollBar_ValueChanged
    End Sub 'New

    'Definizione della proprietà DataSet esposta nel designer di Visual Studio.NET per permettere oltre la lettura
    ' anche la scrittura. Usata internamente in sostituzione della variabile dichiarata come Public 
    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable Property DataSet() As RALBETO.ProductPackagingDataSet
        Get
            Return dsProductPackagingDataSet1
        End Get
        Set(ByVal Value As RALBETO.ProductPackagingDataSet)
            ' The view is rebound to the new dataset's table, which Fill and ReFill load into.
            dsProductPackagingDataSet1 = Value
            dv1.Table = dsProductPackagingDataSet1.ProductPackaging
        End Set
    End Property

    'Definizione della proprietà Data Adapter, in sola lettura.
    ' Usata internamente in sostituzione della variabile dichiarata come Public
    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.IProductPackagingDataAdapter
        Get
            ' Read-only from outside; Fill reassigns it from the factory.
            Return daProductPackagingDataAdapter1
        End Get
    End Property

    'Definizione della proprietà Data View, in sola lettura.
    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property [DataView]() As DataView
        Get
            ' The grid displays this view, so its filter and sort settings apply on screen.
            Return dv1
        End Get
    End Property

    '------------------------------------------------------------------------------------------
    ' CLASS PAGINATION
    '------------------------------------------------------------------------------------------
    Protected m_FillMethod As String = "Fill"
    ''' <summary>
    ''' False switches to a single load of all rows, and scrolling no longer loads anything.
    ''' </summary>
    Protected m_FillByPage As Boolean = True 'Indica se il datagrid deve riempirsi automaticamente, per pagine
    Protected m_PageSize As Integer = 60 'Indica le dimensioni della pagina
    ''' <summary>
    ''' First row of the last loaded page; it moves up by m_PageSize at each scroll to the end
    ''' that loads rows and goes back to 0 in Fill.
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
            ' "Fill" calls the adapter's Fill or FillPage directly; any other name goes through
            ' reflection. In paged mode that name becomes "FillPageBy" plus the name without its
            ' first six characters, so "FillByCode" turns into "FillPageByCode".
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
            ' Rows per page: with the default 60, Fill loads rows 0 to 59, and scrolling to the
            ' end then asks for rows 60 to 119.
            m_PageSize = Value
        End Set
    End Property

    '------------------------------------------------------------------------------------------
    ' CLASS METHODS 
    '------------------------------------------------------------------------------------------

    ' Verrà sovrascritto per inizializzare lo schermo
    Protected Overrides Sub InitLayout()
        ' Data and styles are set up here only at run time; in the designer the control stays
        ' unstyled and empty.
        MyBase.InitLayout()

        ' Se non sto utilizzando il disegnatore carico i dati
        If Not Me.DesignMode Then
            ' Il DataGridStyle viene definito prima del caricamento dei dati
            CreateGridTablesStyles()
            ' Loading follows styling so the ProductPackaging style is applied to the first rows.
            myLoadData()
        End If
    End Sub 'InitLayout

    'PRINT FORM [INIZIO]
    Public Sub CreateGridTablesStyles()
        ' The base grid's CreateTableStyles decides whether this class builds its own style.
        If CreateTableStyles Then
            SetDataGridStyle(Me)
        End If
    End Sub
    'PRINT FORM [FINE]

    'Carico i dati nella griglia
    Public Overridable Sub myLoadData() 'FillAtStartup
        ' Loads only when the base grid's FillAtStartup is True; otherwise Fill must be called.
        If FillAtStartup Then
            Fill()
        End If
    End Sub
    ''' <summary>
    ''' Reload from the start: clears the dataset, sets m_StartRow to 0, then loads the first page
    ''' or the full table. Errors raised as Deklarit.Exception are shown with ShowMessage; other
    ''' exceptions reach the caller.
    ''' </summary>
    Public Overridable Sub Fill()
        Try
            ' Per utilizzare il Designer nei DataGrid va richiamato il metodo descritto dalla prossima riga per creare l'oggetto DataAdapter
            If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
                ' The adapter is requested again from the factory at every reload.
                daProductPackagingDataAdapter1 = RALBETO.DataAdapterFactory.GetProductPackagingDataAdapter()
            End If

            ' Azzero lo StartRow
            dsProductPackagingDataSet1.Clear()
            ' Keeps the offset in step with the emptied dataset, so the next scroll loads the page
            ' right after the first.
            m_StartRow = 0

            ' valorizzo la Data Table con i dati ricavati dal metodo di accesso
            If FillByPage Then
                If FillMethod = "Fill" Then
                    ' Default paged load: PageSize rows from row 0.
                    daProductPackagingDataAdapter1.FillPage(dsProductPackagingDataSet1, 0, PageSize)
                Else
                    Dim m As System.Reflection.MethodInfo = daProductPackagingDataAdapter1.GetType().GetMethod("FillPageBy" & FillMethod.Substring(6))
                    InvokeFillByMethod(FillMethod, daProductPackagingDataAdapter1, dsProductPackagingDataSet1, m, 0, PageSize)
                End If
            Else
                If FillMethod = "Fill" Then
                    ' Non-paged default: one call loads all rows.
                    daProductPackagingDataAdapter1.Fill(dsProductPackagingDataSet1)
                Else
                    ' Non-paged custom method, found by its exact name and invoked without offset
                    ' or size.
                    Dim m As System.Reflection.MethodInfo = daProductPackagingDataAdapter1.GetType().GetMethod(FillMethod)
                    InvokeFillByMethod(FillMethod, daProductPackagingDataAdapter1, dsProductPackagingDataSet1, m)
                End If
            End If
        Catch e As Deklarit.Exception
            'Visualizzazione dell'errore 	
            ShowMessage(e.Message)
        End Try
    End Sub 'Fill

    ''' <summary>
    ''' Adds the page that starts at startRow without clearing the dataset or refreshing the
    ''' adapter. When FillByPage is False it loads nothing.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            ' valorizzo la Data Table con i dati ricavati dal metodo di accesso
            If FillByPage Then
                If FillMethod = "Fill" Then
                    ' Called from the scroll handler with the offset of the page after m_StartRow.
                    daProductPackagingDataAdapter1.FillPage(dsProductPackagingDataSet1, startRow, PageSize)
                Else
                    Dim m As System.Reflection.MethodInfo = daProductPackagingDataAdapter1.GetType().GetMethod("FillPageBy" & FillMethod.Substring(6))
                    InvokeFillByMethod(FillMethod, daProductPackagingDataAdapter1, dsProductPackagingDataSet1, m, startRow, PageSize)
                End If
            End If
        Catch e As Deklarit.Exception
            'Visualizzazione dell'errore 	
            ShowMessage(e.Message)
        End Try
    End Sub 'ReFill

    ' Gestisce lo scorrimento sulla tabella
    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Only an object whose exact type is VScrollBar is handled.
        If (sender.GetType.Equals(GetType(VScrollBar))) Then
            Dim s As ScrollBar = CType(sender, ScrollBar)
            Dim curValue As Integer = s.Value
            ' Example: Maximum 200, LargeChange 40 and Value 160 give 200 >= 200, so the next page
            ' is fetched; at Value 150 nothing is loaded.
            If ((s.Value + s.LargeChange) >= s.Maximum) Then
                Dim loadedRows As Integer = dsProductPackagingDataSet1.ProductPackaging.Rows.Count
                ' This requests the page after m_StartRow, which grows by one page only when that
                ' page brought rows.
                ReFill(m_StartRow + m_PageSize)
                If dsProductPackagingDataSet1.ProductPackaging.Rows.Count > loadedRows Then
                    m_StartRow += m_PageSize
                End If
            End If
            ' The value read on entry is written back once loading is done.
            s.Value = curValue
        End If
    End Sub 'VertScrollBar_ValueChanged

    '------------------------------------------------------------------------------------------
    ' CLASS GRAPHICS
    '------------------------------------------------------------------------------------------

    ' Carica gli oggetti grafici necessari per la visualizzazione dei dati nella griglia
    Private Sub SetDataGridStyle(ByVal dataGrid1 As Windows.Forms.DataGrid)
        ' No style is built when one already exists, so columns are never duplicated.
        If TableStyles.Count = 0 Then
            'ripulisce lo stile per evitare doppioni sulle colonne
            TableStyles.Clear()
            ' Definisco il grafico della griglia
            'Aggiunge nuovi stili
            TableStyles.Add(GetTableStyleProductPackaging(dataGrid1))
        End If
    End Sub
    Private Function GetTableStyleProductPackaging(ByVal dataGrid As System.Windows.Forms.DataGrid) As System.Windows.Forms.DataGridTableStyle
        Dim tsProductPackaging As New DataGridTableStyle
        ' Equal to the DataTable name so the grid applies this style to the rows of dv1.
        tsProductPackaging.MappingName = "ProductPackaging"

        Dim BoolCol As DataGridColumnStyle = Nothing
        Dim TextCol As DataGridTextBoxColumn = Nothing

        TextCol = New DataGridTextBoxColumn()
        TextCol.HeaderText = "Product Packaging"
        ' Single text column whose mapping name is the same as the table's name; it must match a
        ' column of the ProductPackaging table to show values.
        TextCol.MappingName = "ProductPackaging"
        TextCol.ReadOnly = False
        TextCol.Width = 450
        tsProductPackaging.GridColumnStyles.Add(TextCol)

        'copia propietà della datagrid
        tsProductPackaging.AlternatingBackColor = dataGrid.AlternatingBackColor
        ' A table style's own colours and fonts take over from the grid's, so they are copied from
        ' the grid to keep its look.
        tsProductPackaging.BackColor = dataGrid.BackColor
        tsProductPackaging.ForeColor = dataGrid.ForeColor
        tsProductPackaging.GridLineColor = dataGrid.GridLineColor
        tsProductPackaging.HeaderBackColor = dataGrid.HeaderBackColor
        tsProductPackaging.HeaderFont = dataGrid.HeaderFont
        tsProductPackaging.HeaderForeColor = dataGrid.HeaderForeColor
        tsProductPackaging.LinkColor = dataGrid.LinkColor
        tsProductPackaging.SelectionBackColor = dataGrid.SelectionBackColor
        tsProductPackaging.SelectionForeColor = dataGrid.SelectionForeColor
        tsProductPackaging.AllowSorting = dataGrid.AllowSorting
        tsProductPackaging.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
        tsProductPackaging.GridLineStyle = dataGrid.GridLineStyle
        ' When the grid is read-only the style is too, even though the column is set editable.
        tsProductPackaging.ReadOnly = dataGrid.ReadOnly
        tsProductPackaging.RowHeadersVisible = dataGrid.RowHeadersVisible

        ' Mette il grafico nella collection
        Return tsProductPackaging
    End Function 'GetTableStyleProductPackaging

End Class 'ProductPackagingDataGrid
