Option Explicit On 

Imports RALBETO
Imports Deklarit.Components ' Namespace da DeklaritDataGrid
Imports Deklarit
Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' Grid bound to the ProductLocation table of its own dataset. The first page is loaded at startup,
''' and more pages are appended as the vertical scroll bar reaches its end.
''' </summary>
Public Class ProductLocationDataGrid
    Inherits DeklaritDataGrid

    '------------------------------------------------------------------------------------------
    ' CLASS DATAADAPTER E DATASET
    '------------------------------------------------------------------------------------------

    ' Questa classe fissa i DataAdapter e il DataSet associato
    Protected dsProductLocationDataSet1 As RALBETO.ProductLocationDataSet
    ''' <summary>
    ''' Replaced each time Fill runs, so after a reload it may be a different object from the one
    ''' handed to SetGridProperties in the constructor.
    ''' </summary>
    Protected daProductLocationDataAdapter1 As RALBETO.IProductLocationDataAdapter
    ''' <summary>
    ''' Sits between the dataset's ProductLocation table and the grid: it is the DataSource, so rows
    ''' loaded into that table appear on screen.
    ''' </summary>
    Protected dv1 As DataView

    ' Costruttore della classe
    Sub New()
        MyBase.New()

        ' Per utilizzare il Designer nei DataGrid va richiamato il metodo descritto dalla prossima riga per creare l'oggetto DataAdapter
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then
            ' Installed only when no provider exists yet. The provider lives on the
            ' RALBETO.DataAdapterFactory type, so every grid in the process shares it.
            RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory()
        End If
        If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
            ' The constructor needs an adapter now because SetGridProperties below receives it.
            daProductLocationDataAdapter1 = RALBETO.DataAdapterFactory.GetProductLocationDataAdapter()
        End If

        ' istanzio il DataSet
        dsProductLocationDataSet1 = New RALBETO.ProductLocationDataSet()

        ' Creo una nuova DataView che mi servirà per linkare i dati allo schermo
        dv1 = New DataView()
        ' Associo alla DataView la DataTable creata dal mio oggetto DataSet
        dv1.Table = dsProductLocationDataSet1.ProductLocation

        ' Collego la datasource del datagrid al mio oggetto DataView
        MyBase.DataSource = dv1

        ' Definisco il DataAdapter ed il DataSet da utilizzare per gli aggiornamenti:
        ' è sufficiente valorizzare le rispettive proprietà del DataGrid
        MyBase.SetGridProperties(daProductLocationDataAdapter1, dsProductLocationDataSet1)

        ' Aggiungo il supporto per lo scrolling nella griglia
        AddHandler VertScrollBar.ValueChanged, AddressOf Me.VertScrollBar_ValueChanged
    End Sub 'New

    'Definizione della proprietà DataSet esposta nel designer di Visual Studio.NET per permettere oltre la lettura
    ' anche la scrittura. Usata internamente in sostituzione della variabile dichiarata come Public 
    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable Property DataSet() As RALBETO.ProductLocationDataSet
        Get
            Return dsProductLocationDataSet1
        End Get
        Set(ByVal Value As RALBETO.ProductLocationDataSet)
            ' Assigning a new dataset also rebinds the view to its table, so loads into it show.
            dsProductLocationDataSet1 = Value
            dv1.Table = dsProductLocationDataSet1.ProductLocation
        End Set
    End Property

    'Definizione della proprietà Data Adapter, in sola lettura.
    ' Usata internamente in sostituzione della variabile dichiarata come Public
    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.IProductLocationDataAdapter
        Get
            ' No setter; the value changes only when Fill takes a new adapter from the factory.
            Return daProductLocationDataAdapter1
        End Get
    End Property

    'Definizione della proprietà Data View, in sola lettura.
    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property [DataView]() As DataView
        Get
            ' Any filter or sort applied to this view is what the grid shows, since the grid is
            ' bound to it.
            Return dv1
        End Get
    End Property

    '------------------------------------------------------------------------------------------
    ' CLASS PAGINATION
    '------------------------------------------------------------------------------------------
    Protected m_FillMethod As String = "Fill"
    ''' <summary>
    ''' False turns off paging: Fill then loads every row and scrolling loads nothing more.
    ''' </summary>
    Protected m_FillByPage As Boolean = True 'Indica se il datagrid deve riempirsi automaticamente, per pagine
    Protected m_PageSize As Integer = 60 'Indica le dimensioni della pagina
    ''' <summary>
    ''' Offset of the page most recently loaded by scrolling; it advances by m_PageSize per
    ''' request that loads rows and returns to 0 on Fill.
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
            ' The value "Fill" uses the adapter's built-in methods directly, and other names are
            ' invoked by reflection. Unpaged, the name is used as given; paged, the first six
            ' characters are dropped and "FillPageBy" is prefixed, so "FillByActive" becomes
            ' "FillPageByActive".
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
            ' Rows per request. With 25, Fill asks for rows 0 to 24 and the first scroll to the
            ' end asks for rows 25 to 49.
            m_PageSize = Value
        End Set
    End Property

    '------------------------------------------------------------------------------------------
    ' CLASS METHODS 
    '------------------------------------------------------------------------------------------

    ' Verrà sovrascritto per inizializzare lo schermo
    Protected Overrides Sub InitLayout()
        ' The base setup runs first; styling and loading then happen only at run time, never in
        ' the Visual Studio designer.
        MyBase.InitLayout()

        ' Se non sto utilizzando il disegnatore carico i dati
        If Not Me.DesignMode Then
            ' Il DataGridStyle viene definito prima del caricamento dei dati
            CreateGridTablesStyles()
            ' Called after the styles exist, so the ProductLocation style is in place when the
            ' first rows are bound.
            myLoadData()
        End If
    End Sub 'InitLayout

    'PRINT FORM [INIZIO]
    Public Sub CreateGridTablesStyles()
        ' When the base CreateTableStyles flag is False, no style is built and the grid uses its
        ' default layout or styles set elsewhere.
        If CreateTableStyles Then
            SetDataGridStyle(Me)
        End If
    End Sub
     'PRINT FORM [FINE]

    'Carico i dati nella griglia
    Public Overridable Sub myLoadData() 'FillAtStartup
        ' With FillAtStartup False the grid starts empty and the owner must call Fill.
        If FillAtStartup Then
            Fill()
        End If
    End Sub
    ''' <summary>
    ''' Restarts loading from scratch: empties the dataset, resets m_StartRow and loads one page or
    ''' all rows. Deklarit errors are shown with ShowMessage; other exceptions go to the caller.
    ''' </summary>
    Public Overridable Sub Fill()
        Try
            ' Per utilizzare il Designer nei DataGrid va richiamato il metodo descritto dalla prossima riga per creare l'oggetto DataAdapter
            If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
                ' A fresh adapter is taken for each reload, so a provider changed after
                ' construction is used from the next Fill on.
                daProductLocationDataAdapter1 = RALBETO.DataAdapterFactory.GetProductLocationDataAdapter()
            End If

            ' Azzero lo StartRow
            dsProductLocationDataSet1.Clear()
            ' Cleared rows and a zero offset go together: the next scroll then requests the page
            ' right after the first one.
            m_StartRow = 0

            ' valorizzo la Data Table con i dati ricavati dal metodo di accesso
            If FillByPage Then
                If FillMethod = "Fill" Then
                    ' First page of PageSize rows, starting at row 0.
                    daProductLocationDataAdapter1.FillPage(dsProductLocationDataSet1, 0, PageSize)
                Else
                    ' Paged custom method: with FillMethod "FillByActive", Substring(6) gives
                    ' "Active" and the adapter is searched for "FillPageByActive".
                    Dim m As System.Reflection.MethodInfo = daProductLocationDataAdapter1.GetType().GetMethod("FillPageBy" & FillMethod.Substring(6))
                    InvokeFillByMethod(FillMethod, daProductLocationDataAdapter1, dsProductLocationDataSet1, m, 0, PageSize)
                End If
            Else
                If FillMethod = "Fill" Then
                    daProductLocationDataAdapter1.Fill(dsProductLocationDataSet1)
                Else
                    ' Unpaged custom method: looked up under the exact FillMethod name, and
                    ' InvokeFillByMethod receives it without the paging arguments.
                    Dim m As System.Reflection.MethodInfo = daProductLocationDataAdapter1.GetType().GetMethod(FillMethod)
                    InvokeFillByMethod(FillMethod, daProductLocationDataAdapter1, dsProductLocationDataSet1, m)
                End If
            End If
        Catch e As Deklarit.Exception
            'Visualizzazione dell'errore 	
            ShowMessage(e.Message)
        End Try
    End Sub 'Fill

    ''' <summary>
    ''' Appends the page at startRow: unlike Fill, it neither clears the dataset nor takes a new
    ''' adapter. It does nothing when FillByPage is False.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            ' valorizzo la Data Table con i dati ricavati dal metodo di accesso
            If FillByPage Then
                If FillMethod = "Fill" Then
                    ' The offset comes from the caller; the scroll handler passes the offset one
                    ' page after m_StartRow.
                    daProductLocationDataAdapter1.FillPage(dsProductLocationDataSet1, startRow, PageSize)
                Else
                    Dim m As System.Reflection.MethodInfo = daProductLocationDataAdapter1.GetType().GetMethod("FillPageBy" & FillMethod.Substring(6))
                    InvokeFillByMethod(FillMethod, daProductLocationDataAdapter1, dsProductLocationDataSet1, m, startRow, PageSize)
                End If
            End If
        Catch e As Deklarit.Exception
            'Visualizzazione dell'errore 	
            ShowMessage(e.Message)
        End Try
    End Sub 'ReFill

    ' Gestisce lo scorrimento sulla tabella
    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' GetType.Equals is an exact type test, so the handler acts only for a plain VScrollBar.
        If (sender.GetType.Equals(GetType(VScrollBar))) Then
            Dim s As ScrollBar = CType(sender, ScrollBar)
            Dim curValue As Integer = s.Value
            ' True when the visible part reaches the end of the range. With Maximum 120,
            ' LargeChange 30 and Value 90, 90 + 30 = 120, so the next page is requested.
            If ((s.Value + s.LargeChange) >= s.Maximum) Then
                ' Advanced only when ReFill added rows, so never when FillByPage is False.
                Dim loadedRows As Integer = dsProductLocationDataSet1.ProductLocation.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsProductLocationDataSet1.ProductLocation.Rows.Count > loadedRows Then
                    m_StartRow += m_PageSize
                End If
            End If
            ' After the new rows are loaded, the scroll position is set back to the value seen on
            ' entry.
            s.Value = curValue
        End If
    End Sub 'VertScrollBar_ValueChanged

    '------------------------------------------------------------------------------------------
    ' CLASS GRAPHICS
    '------------------------------------------------------------------------------------------

    ' Carica gli oggetti grafici necessari per la visualizzazione dei dati nella griglia
    Private Sub SetDataGridStyle(ByVal dataGrid1 As Windows.Forms.DataGrid)
        ' Built only for an empty collection, which keeps repeated calls from adding the same
        ' columns again.
        If TableStyles.Count = 0 Then
            'ripulisce lo stile per evitare doppioni sulle colonne
            TableStyles.Clear()
            ' Definisco il grafico della griglia
            'Aggiunge nuovi stili
            TableStyles.Add(GetTableStyleProductLocation(dataGrid1))
        End If
    End Sub
    Private Function GetTableStyleProductLocation(ByVal dataGrid As System.Windows.Forms.DataGrid) As System.Windows.Forms.DataGridTableStyle
        Dim tsProductLocation As New DataGridTableStyle
        ' Matches the DataTable name behind the view; the grid uses a table style only for the
        ' list whose name equals its MappingName.
        tsProductLocation.MappingName = "ProductLocation"

        Dim BoolCol As DataGridColumnStyle = Nothing
        Dim TextCol As DataGridTextBoxColumn = Nothing

        TextCol = New DataGridTextBoxColumn()
        TextCol.HeaderText = "Description"
        ' Mapping names are the column names of the ProductLocation table; header texts are only
        ' labels.
        TextCol.MappingName = "ProductLocationDescription"
        TextCol.ReadOnly = False
        TextCol.Width = 450
        tsProductLocation.GridColumnStyles.Add(TextCol)

        BoolCol = New DataGridBoolColumn()
        BoolCol.HeaderText = "Active"
        ' DataGridBoolColumn shows the value as a check box, 54 pixels wide.
        BoolCol.MappingName = "ProductLocationActive"
        BoolCol.ReadOnly = False
        BoolCol.Width = 54
        tsProductLocation.GridColumnStyles.Add(BoolCol)

        'copia propietà della datagrid
        tsProductLocation.AlternatingBackColor = dataGrid.AlternatingBackColor
        ' Colours, font and options come from the grid itself because, once this style is used,
        ' its own values replace those of the grid.
        tsProductLocation.BackColor = dataGrid.BackColor
        tsProductLocation.ForeColor = dataGrid.ForeColor
        tsProductLocation.GridLineColor = dataGrid.GridLineColor
        tsProductLocation.HeaderBackColor = dataGrid.HeaderBackColor
        tsProductLocation.HeaderFont = dataGrid.HeaderFont
        tsProductLocation.HeaderForeColor = dataGrid.HeaderForeColor
        tsProductLocation.LinkColor = dataGrid.LinkColor
        tsProductLocation.SelectionBackColor = dataGrid.SelectionBackColor
        tsProductLocation.SelectionForeColor = dataGrid.SelectionForeColor
        tsProductLocation.AllowSorting = dataGrid.AllowSorting
        tsProductLocation.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
        tsProductLocation.GridLineStyle = dataGrid.GridLineStyle
        ' A read-only grid makes the whole style read-only, overriding the editable columns above.
        tsProductLocation.ReadOnly = dataGrid.ReadOnly
        tsProductLocation.RowHeadersVisible = dataGrid.RowHeadersVisible

        ' Mette il grafico nella collection
        Return tsProductLocation
    End Function 'GetTableStyleProductLocation

End Class 'ProductLocationDataGrid
