''' <summary>
''' Reads shortage lines into the OrdersDetails table of a typed OrderShortagesDataSet. A shortage
''' line is an order detail whose ItemQuantity exceeds OrderItemQuantity. Each Fill or FillPage call
''' stores the dataset and its filter arguments in private fields, then Initialize resets per-call
''' state, executePrivate builds and runs the SELECT, and Cleanup disposes the data store. Per-call
''' state lives in fields, so calls on one instance must not overlap. The adapter only reads: Update
''' always throws.
''' </summary>
Public Class OrderShortagesDataAdapter
    Inherits System.MarshalByRefObject    
    Implements System.Data.IDataAdapter, IOrderShortagesDataAdapter
    
    ''' <summary>
    ''' Typed dataset being filled. Every Fill or FillPage overload sets it before any row is added,
    ''' and AddRowOrdersDetails reads it.
    ''' </summary>
    Private OrderShortagesSet As OrderShortagesDataSet
    ''' <summary>
    ''' Optional transaction. When it is set, executePrivate reads through that transaction's
    ''' connection, so the read runs inside it. GetInternalRecordCount never uses it.
    ''' </summary>
    Private daCurrentTransaction As System.Data.IDbTransaction
	
    Public Sub New()
        ' Builds the data store over a SQL Server handler with the configured connection string.
        ' Cleanup disposes this same instance.
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)
    End Sub
	
	''' <summary>
	''' When this is left Nothing, Initialize fills it from the thread's named data slot
	''' "_Deklarit_Transaction". A transaction stored there by the calling thread is then picked up
	''' on the next Fill.
	''' </summary>
	Public Property [Transaction]() As System.Data.IDbTransaction                
		Get
			Return daCurrentTransaction
		End Get
		Set(ByVal value As System.Data.IDbTransaction)
			daCurrentTransaction = value
		End Set
	End Property
    
    ''' <summary>
    ''' Always reports Passthrough, and the setter discards its value. Rows are written straight to
    ''' named columns, not through mappings.
    ''' </summary>
    Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        
        Set(ByVal Value As System.Data.MissingMappingAction)
        End Set
    End Property
    
    ''' <summary>
    ''' Always reports Ignore, and the setter discards any assigned value.
    ''' </summary>
    Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        
        Set(ByVal Value As System.Data.MissingSchemaAction)
        End Set
    End Property
    
    ''' <summary>
    ''' Returns a new empty collection on every access, so mappings added to it are not kept.
    ''' </summary>
    ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
        Get
            Return New System.Data.Common.DataTableMappingCollection()
        End Get
    End Property
    
    Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema
        Dim tables(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(tables, 0)
        Return tables
    End Function
    
    Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update
        ' Saving changes through this adapter always throws InvalidOperationException.
        Throw New System.InvalidOperationException()
    End Function
    
    ''' <summary>
    ''' Cached parameter array, created on the first GetFillParameters call. Its order is start
    ''' date, end date, company, order number, and the parameterless Fill and FillPage overloads
    ''' read it by that position.
    ''' </summary>
    Private fillDataParameters() As System.Data.SqlClient.SqlParameter
    
    ''' <summary>
    ''' Creates the four parameters once and returns the same array on later calls. Callers set
    ''' Value on the returned objects, then call Fill(dataSet) or FillPage(dataSet, startRow,
    ''' maxRows). The parameters only carry values: they are never attached to a command, and the
    ''' filters are written into the SQL text instead.
    ''' </summary>
    Public Overridable Function GetFillParameters() As System.Data.IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        
        ' Use SqlParameters to establish type of
        ' input parameter
        If fillDataParameters Is Nothing Then
            
            Dim dteStartDate As System.Data.SqlClient.SqlParameter = new System.Data.SqlClient.SqlParameter("dteStartDate",System.Data.SqlDbType.DateTime)
            Dim dteEndDate As System.Data.SqlClient.SqlParameter = new System.Data.SqlClient.SqlParameter("dteEndDate",System.Data.SqlDbType.DateTime)
            Dim lngCompanyID As System.Data.SqlClient.SqlParameter = new System.Data.SqlClient.SqlParameter("lngCompanyID",System.Data.SqlDbType.Int)
            Dim strOrderNo As System.Data.SqlClient.SqlParameter = new System.Data.SqlClient.SqlParameter("strOrderNo",System.Data.SqlDbType.VarChar)
            
            ' Positions matter: entries 0 and 1 are parsed with DateTime.Parse, entry 2 with
            ' Int32.Parse, and entry 3 is taken as text.
            fillDataParameters = New System.Data.SqlClient.SqlParameter() {dteStartDate,dteEndDate,lngCompanyID,strOrderNo}
        End If
        
        Return fillDataParameters
    End Function
    
    ''' <summary>
    ''' Fills all matching rows. Milliseconds are dropped from both dates before filtering. The
    ''' result is the number of rows loaded; call GetRecordCount for the total count.
    ''' </summary>
    Public Overridable Function Fill( ByVal dataSet As OrderShortagesDataSet, _
				            ByVal dteStartDate As System.DateTime , _
				            ByVal dteEndDate As System.DateTime , _
				            ByVal lngCompanyID As Integer , _
				            ByVal strOrderNo As String ) As Integer
        OrderShortagesSet = dataSet
        Dim rowsBefore As Integer = dataSet.OrdersDetails.Rows.Count
        ' Initialize clears the filter fields, so it must run before they are assigned below.
        Initialize()        
        m_dteStartDate =  Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteStartDate)
        m_dteEndDate =  Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteEndDate)
        m_lngCompanyID =  lngCompanyID
        m_strOrderNo =  strOrderNo
        
        Try
			' A start row of 0 and max rows of -1 mean no TOP clause and no limit. The read loop
			' stops early only when c equals maxRows, which -1 never reaches.
			executePrivate ( 0 , - 1 ) 
        Finally
            ' Runs even when the query throws, so the data store is disposed on every path.
            Cleanup()
        End Try
        Return dataSet.OrdersDetails.Rows.Count - rowsBefore
    End Function
    
    ''' <summary>
    ''' Same as Fill but returns one page. Example: startRow 20 and maxRows 10 ask the server for
    ''' TOP 30 rows, skip the first 20 on the client and add rows 21 to 30.
    ''' </summary>
    Public Overridable Function FillPage( ByVal dataSet As OrderShortagesDataSet, _
				            ByVal dteStartDate As System.DateTime , _
				            ByVal dteEndDate As System.DateTime , _
				            ByVal lngCompanyID As Integer , _
				            ByVal strOrderNo As String , _
				            ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        OrderShortagesSet = dataSet
        Initialize()        
        m_dteStartDate =  Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteStartDate)
        m_dteEndDate =  Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteEndDate)
        m_lngCompanyID =  lngCompanyID
        m_strOrderNo =  strOrderNo
        
        Try
			executePrivate ( startRow , maxRows ) 
        Finally
            Cleanup()
        End Try
        Return 0
    End Function
    
    ''' <summary>
    ''' Counts all matching lines with the same filters as Fill, ignoring paging. Together with
    ''' FillPage it gives the number of pages.
    ''' </summary>
    Public Overridable Function GetRecordCount(ByVal dteStartDate As System.DateTime, ByVal dteEndDate As System.DateTime, ByVal lngCompanyID As Integer, ByVal strOrderNo As String) As Integer
        Return GetInternalRecordCount( dteStartDate, dteEndDate, lngCompanyID, strOrderNo )
    End Function
    
    ''' <summary>
    ''' Unlike Fill, the dates are used as passed, milliseconds included. The query always opens its
    ''' own read-only connection instead of the current transaction's.
    ''' </summary>
    Private Function GetInternalRecordCount(ByVal dteStartDate As System.DateTime, ByVal dteEndDate As System.DateTime, ByVal lngCompanyID As Integer, ByVal strOrderNo As String) As Integer
        scmdbuf = "SELECT COUNT(*) FROM ((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T4 ON T4.[CompanyID] = T3.[CompanyID])"
        ' Dates at or before 1753-01-01, the earliest SQL Server DATETIME, become the literal
        ' 17530101 converted with style 112. Later dates are formatted by TToC and converted with
        ' style 120. For example, DateTime.MinValue as a start date becomes 1753-01-01, so it sets
        ' no lower bound in practice.
        scmdbuf = scmdbuf + " WHERE (T3.[OrderCheckoutDate] >= " + CStr(IIf(dteStartDate > Deklarit.Utils.DateTimeUtil.YMDToD (1753, 1, 1) , "convert( DATETIME,'" + Deklarit.Utils.DateTimeUtil.TToC ( dteStartDate, 10 , 8 , 0 , 0 ) + "',120)", "convert( DATETIME, '17530101', 112 )")) + " and T3.[OrderCheckoutDate] <= " + CStr(IIf(dteEndDate > Deklarit.Utils.DateTimeUtil.YMDToD (1753, 1, 1) , "convert( DATETIME,'" + Deklarit.Utils.DateTimeUtil.TToC ( dteEndDate, 10 , 8 , 0 , 0 ) + "',120)", "convert( DATETIME, '17530101', 112 )")) + ")"
        ' Keeps only lines where ItemQuantity is strictly greater than OrderItemQuantity; lines
        ' with equal quantities are not counted.
        scmdbuf = scmdbuf + " and (T1.[ItemQuantity] > T1.[OrderItemQuantity])"
        
        sWhereString = ""        
        ' Zero means no company filter, so company ID 0 cannot be selected on its own.
        If lngCompanyID <> 0 Then
            sWhereString = sWhereString + " and (T3.[CompanyID] = " + Deklarit.Utils.StringUtil.Str ( lngCompanyID , 5 , 0 ) + ")"
        End If
        ' An empty order number means no order filter, and a Nothing value throws at Length.
        ' Single quotes are doubled and trailing spaces trimmed before the value goes into the
        ' literal, so O'12 becomes 'O''12'.
        If strOrderNo.Length() <> 0 Then
            sWhereString = sWhereString + " and (T3.[OrderNo] = '" + Deklarit.Utils.StringUtil.RTrim ( Deklarit.Utils.StringUtil.StringReplace (strOrderNo, "'", "''")) + "')"
        End If
        scmdbuf = scmdbuf + sWhereString 
        
        scmdbuf = scmdbuf + ""
        
        ' The connection comes straight from the store, not from daCurrentTransaction.
        connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()        	    
		cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand (scmdbuf, False)
		cmOrdersDetailsSelect1.ErrorMask = Deklarit.Data.ErrorMask.Break Or Deklarit.Data.ErrorMask.Throw
		        
		OrdersDetailsSelect1 = Nothing
		Try
		OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()
		' A null first column is also mapped to a count of 0.
		If OrdersDetailsSelect1.IsDBNull(0)
		    m_RecordCount = 0
		Else
            m_RecordCount = OrdersDetailsSelect1.GetInt32(0)
		End If
        ' The reader is closed before its connection is handed back to the store.
		Finally
        If Not OrdersDetailsSelect1 Is Nothing Then OrdersDetailsSelect1.Close()
        
        dsDefault.CloseConnection(connOrdersDetailsSelect1)
		End Try
        
        Return m_RecordCount
    End Function
    
    ''' <summary>
    ''' IDataAdapter entry point. A typed set is filled directly from the cached fill parameters.
    ''' Any other DataSet gets a new typed set, which is filled, merged into it, and its row count is returned.
    ''' Both routes need GetFillParameters called and its values set first, or an ArgumentException
    ''' follows.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IOrderShortagesDataAdapter.Fill
        OrderShortagesSet = TryCast( dataSet, OrderShortagesDataSet )
        If Not(OrderShortagesSet Is Nothing) Then
            Return Fill( OrderShortagesSet )
        Else
            OrderShortagesSet = New OrderShortagesDataSet()
            Dim rowsLoaded As Integer = Fill(OrderShortagesSet)
            dataSet.Merge(OrderShortagesSet)
            Return rowsLoaded
        End If
    End Function
    
    ''' <summary>
    ''' Paging counterpart that follows the same typed-or-merge rule.
    ''' </summary>
    Public Overridable Function FillPage( ByVal dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer        
        OrderShortagesSet = TryCast( dataSet, OrderShortagesDataSet )
        If Not(OrderShortagesSet Is Nothing) Then
            Return FillPage( OrderShortagesSet , startRow, maxRows )
        Else
            OrderShortagesSet = New OrderShortagesDataSet()
            FillPage(OrderShortagesSet, startRow, maxRows)
            dataSet.Merge(OrderShortagesSet)
            Return 0
        End If
    End Function
   
    ''' <summary>
    ''' Reads the filter values by position from the cached parameters. Each Value must be set,
    ''' because ToString on a Nothing Value throws. The texts must also parse as dates and an
    ''' integer.
    ''' </summary>
    Public Overridable Function Fill( ByVal dataSet As OrderShortagesDataSet ) As Integer
        If (Not fillDataParameters Is Nothing)
	        Return Fill(dataSet, DateTime.Parse( fillDataParameters(0).Value.ToString()), DateTime.Parse( fillDataParameters(1).Value.ToString()), Int32.Parse( fillDataParameters(2).Value.ToString()), fillDataParameters(3).Value.ToString() )
        Else
            ' Parameters were never requested, so there are no filter values to use.
            Throw New System.ArgumentException
        End If
        Return 0	
    End Function
    
	Public Overridable Function FillPage( ByVal dataSet As OrderShortagesDataSet, ByVal startRow As Integer, ByVal maxRows As Integer ) As Integer
        If (Not fillDataParameters Is Nothing)
            FillPage(dataSet, DateTime.Parse( fillDataParameters(0).Value.ToString()), DateTime.Parse( fillDataParameters(1).Value.ToString()), Int32.Parse( fillDataParameters(2).Value.ToString()), fillDataParameters(3).Value.ToString(), startRow, maxRows)
        Else
            Throw New System.ArgumentException
        End If
        Return 0        
    End Function
       
    ''' <summary>
    ''' Runs the query built from the filter fields and appends rows to OrderShortagesSet. A maxRows
    ''' below 0 means no limit, and startRow counts rows skipped on the client.
    ''' </summary>
    Public Sub executePrivate( ByVal startRow As Integer, ByVal maxRows As Integer ) 
		
        sDynWhereString = ""
        ' Same date rule as GetInternalRecordCount, applied to the millisecond-trimmed fields.
        sDynWhereString = sDynWhereString + " WHERE (T3.[OrderCheckoutDate] >= " + CStr(IIf(m_dteStartDate > Deklarit.Utils.DateTimeUtil.YMDToD (1753, 1, 1) , "convert( DATETIME,'" + Deklarit.Utils.DateTimeUtil.TToC ( m_dteStartDate, 10 , 8 , 0 , 0 ) + "',120)", "convert( DATETIME, '17530101', 112 )")) + " and T3.[OrderCheckoutDate] <= " + CStr(IIf(m_dteEndDate > Deklarit.Utils.DateTimeUtil.YMDToD (1753, 1, 1) , "convert( DATETIME,'" + Deklarit.Utils.DateTimeUtil.TToC ( m_dteEndDate, 10 , 8 , 0 , 0 ) + "',120)", "convert( DATETIME, '17530101', 112 )")) + ")"
        sDynWhereString = sDynWhereString + " and (T1.[ItemQuantity] > T1.[OrderItemQuantity])"
        
        sWhereString = ""
        If m_lngCompanyID <> 0 Then
            sWhereString = sWhereString + " and (T3.[CompanyID] = " + Deklarit.Utils.StringUtil.Str ( m_lngCompanyID , 5 , 0 ) + ")"
        End If
        If m_strOrderNo.Length() <> 0 Then
            sWhereString = sWhereString + " and (T3.[OrderNo] = '" + Deklarit.Utils.StringUtil.RTrim ( Deklarit.Utils.StringUtil.StringReplace (m_strOrderNo, "'", "''")) + "')"
        End If
        sDynWhereString += sWhereString
        
        ' No ORDER BY is added, so which rows fall on a given page follows the order the server
        ' returns them in.
        sDynOrderString = ""
        sDynRevOrderString = ""
        
        
		sDynOrderString = sDynOrderString + ""
		sDynRevOrderString = sDynRevOrderString + ""
		
		' TOP must also cover the skipped rows, because skipping happens after the fetch. With
		' maxRows 0, TOP 0 returns nothing and the loop adds no row.
		If maxRows >= 0 Then			
			If startRow = 0 Then
				scmdbuf = "SELECT TOP " + maxRows.tostring ( ) + "  T1.[OrderID], T3.[CompanyID], T4.[CompanyName], T4.[CompanyTruckRunNo], T3.[OrderedDate], T3.[OrderNo], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ItemQuantity], T1.[OrderItemQuantity], T1.[OrderItemType], T3.[OrderCheckoutDate] FROM ((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T4 ON T4.[CompanyID] = T3.[CompanyID])" + sDynWhereString  + sDynOrderString 
			Else				
				scmdbuf = "SELECT TOP " + ( startRow + maxRows ).tostring ( ) + "  T1.[OrderID], T3.[CompanyID], T4.[CompanyName], T4.[CompanyTruckRunNo], T3.[OrderedDate], T3.[OrderNo], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ItemQuantity], T1.[OrderItemQuantity], T1.[OrderItemType], T3.[OrderCheckoutDate] FROM ((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T4 ON T4.[CompanyID] = T3.[CompanyID])" + sDynWhereString  + sDynOrderString 
			End If
		Else		
			scmdbuf = "SELECT T1.[OrderID], T3.[CompanyID], T4.[CompanyName], T4.[CompanyTruckRunNo], T3.[OrderedDate], T3.[OrderNo], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ItemQuantity], T1.[OrderItemQuantity], T1.[OrderItemType], T3.[OrderCheckoutDate] FROM ((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T4 ON T4.[CompanyID] = T3.[CompanyID])" + sDynWhereString  + sDynOrderString 
		End If
		        
       	If (Not daCurrentTransaction Is Nothing)
    		' Wraps the transaction's own connection so the read runs inside that transaction.
    		connOrdersDetailsSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
		Else
			connOrdersDetailsSelect2 = dsDefault.GetReadOnlyConnection()        				
		End If
		
        cmOrdersDetailsSelect2 = connOrdersDetailsSelect2.GetCommand(scmdbuf, False)
        cmOrdersDetailsSelect2.ErrorMask = Deklarit.Data.ErrorMask.Break Or Deklarit.Data.ErrorMask.Throw
        
        OrdersDetailsSelect2 = cmOrdersDetailsSelect2.FetchData()
                
		' Each pass discards one row. If fewer rows exist than startRow, HasMoreRows turns false
		' and nothing is added. The main loop uses the current row before calling Read, so after
		' startRow passes the reader sits on row startRow+1.
		While cmOrdersDetailsSelect2.HasMoreRows AndAlso startRow > 0
			cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
			startRow -= 1
		End While
        
		Dim c As Integer = 0
		' Stops when rows run out or c reaches maxRows. With maxRows -1, only running out of rows
		' can end it.
		While cmOrdersDetailsSelect2.HasMoreRows AndAlso c <> maxRows
		
            ' Each getter reports null through its IsNull flag, and the IIf calls below turn that
            ' flag into DBNull. Columns 2 and 3 come from the LEFT JOIN on Company, so they can be
            ' null when an order has no matching company.
            m_OrderID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 0, m__OrderIDIsNull)
            m_CompanyID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 1, m__CompanyIDIsNull)
            m_CompanyName = dsDefault.Db.GetString(OrdersDetailsSelect2, 2, m__CompanyNameIsNull)
            m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 3, m__CompanyTruckRunNoIsNull)
            m_OrderedDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 4, m__OrderedDateIsNull)
            m_OrderNo = dsDefault.Db.GetString(OrdersDetailsSelect2, 5, m__OrderNoIsNull)
            m_ProductID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 6, m__ProductIDIsNull)
            m_ProductPLUCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 7, m__ProductPLUCodeIsNull)
            m_ProductDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 8, m__ProductDescriptionIsNull)
            m_ItemQuantity = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 9, m__ItemQuantityIsNull)
            m_OrderItemQuantity = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 10, m__OrderItemQuantityIsNull)
            m_OrderItemType = dsDefault.Db.GetString(OrdersDetailsSelect2, 11, m__OrderItemTypeIsNull)
            m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 12, m__OrderCheckoutDateIsNull)
            
            m_ProductPLUCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 7, m__ProductPLUCodeIsNull)
            m_ProductDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 8, m__ProductDescriptionIsNull)
            m_CompanyID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 1, m__CompanyIDIsNull)
            m_OrderedDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 4, m__OrderedDateIsNull)
            m_OrderNo = dsDefault.Db.GetString(OrdersDetailsSelect2, 5, m__OrderNoIsNull)
            m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 12, m__OrderCheckoutDateIsNull)
            m_CompanyName = dsDefault.Db.GetString(OrdersDetailsSelect2, 2, m__CompanyNameIsNull)
            m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 3, m__CompanyTruckRunNoIsNull)
            
            ' Creates a detached row; it joins the table only in AddRowOrdersDetails.
            rowOrdersDetails = OrderShortagesSet.OrdersDetails.NewOrdersDetailsRow()
			rowOrdersDetails.Item("OrderID" ) = IIf( m__OrderIDIsNull, Convert.DBNull, m_OrderID)
			rowOrdersDetails.Item("CompanyID" ) = IIf( m__CompanyIDIsNull, Convert.DBNull, m_CompanyID)
			rowOrdersDetails.Item("CompanyName" ) = IIf( m__CompanyNameIsNull, Convert.DBNull, m_CompanyName)
			rowOrdersDetails.Item("CompanyTruckRunNo" ) = IIf( m__CompanyTruckRunNoIsNull, Convert.DBNull, m_CompanyTruckRunNo)
			rowOrdersDetails.Item("OrderedDate" ) = IIf( m__OrderedDateIsNull, Convert.DBNull, m_OrderedDate)
			rowOrdersDetails.Item("OrderNo" ) = IIf( m__OrderNoIsNull, Convert.DBNull, m_OrderNo)
			rowOrdersDetails.Item("ProductID" ) = IIf( m__ProductIDIsNull, Convert.DBNull, m_ProductID)
			rowOrdersDetails.Item("ProductPLUCode" ) = IIf( m__ProductPLUCodeIsNull, Convert.DBNull, m_ProductPLUCode)
			rowOrdersDetails.Item("ProductDescription" ) = IIf( m__ProductDescriptionIsNull, Convert.DBNull, m_ProductDescription)
			rowOrdersDetails.Item("ItemQuantity" ) = IIf( m__ItemQuantityIsNull, Convert.DBNull, m_ItemQuantity)
			rowOrdersDetails.Item("OrderItemQuantity" ) = IIf( m__OrderItemQuantityIsNull, Convert.DBNull, m_OrderItemQuantity)
			rowOrdersDetails.Item("OrderItemType" ) = IIf( m__OrderItemTypeIsNull, Convert.DBNull, m_OrderItemType)
			
			AddRowOrdersDetails()
			
			c += 1
            ' Advancing here also sets the flag that ends both this loop and the page.
            cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
					
		End While
		
        OrdersDetailsSelect2.Close()
        
		dsDefault.CloseConnection(connOrdersDetailsSelect2)
    
        ' Disposes the store here too; Fill's Finally block then calls Cleanup again.
        Cleanup()
    End Sub 

    ''' <summary>
    ''' Disposes the data store created in the constructor. Both executePrivate and the Fill and
    ''' FillPage overloads call it.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub
	
    Private Sub AddRowOrdersDetails()
        ' Adds the filled row to the typed table. Then AcceptChanges marks it Unchanged, so the
        ' filled table reports no pending inserts for these rows.
        OrderShortagesSet.OrdersDetails.AddOrdersDetailsRow(rowOrdersDetails)
        rowOrdersDetails.AcceptChanges()
    End Sub
    
    ' Parameters use passed in the FillParameters array used to populate
    ' data input parameters
    Private m_dteStartDate As System.DateTime
    ''' <summary>
    ''' Filter fields are set by Fill and FillPage after Initialize, and only executePrivate reads
    ''' them. The two dates hold millisecond-trimmed values.
    ''' </summary>
    Private m_dteEndDate As System.DateTime
    Private m_lngCompanyID As Int32
    Private resourceManager As System.Resources.ResourceManager
    ''' <summary>
    ''' Resets every per-call field to its empty value, so nothing from an earlier call leaks into
    ''' the query or into rows. It also fetches the shared resource manager. It fills Transaction
    ''' from the thread slot only when none was assigned.
    ''' </summary>
    Private Sub Initialize()
        resourceManager = Deklarit.Utils.ResourceManager.Instance
        m_dteStartDate = System.DateTime.MinValue
        m_dteEndDate = System.DateTime.MinValue
        m_lngCompanyID = 0
        m_strOrderNo = ""
        scmdbuf = ""
        sWhereString = ""
        m_RecordCount = 0
        sDynWhereString = ""
        GXt_char2 = ""
        GXt_char1 = ""
        sDynOrderString = ""
        sDynRevOrderString = ""
        m__OrderIDIsNull = False
        m_OrderID = 0
        m__CompanyIDIsNull = False
        m_CompanyID = 0
        m__CompanyNameIsNull = False
        m_CompanyName = ""
        m__CompanyTruckRunNoIsNull = False
        m_CompanyTruckRunNo = 0
        m__OrderedDateIsNull = False
        m_OrderedDate = System.DateTime.MinValue
        m__OrderNoIsNull = False
        m_OrderNo = ""
        m__ProductIDIsNull = False
        m_ProductID = 0
        m__ProductPLUCodeIsNull = False
        m_ProductPLUCode = ""
        m__ProductDescriptionIsNull = False
        m_ProductDescription = ""
        m__ItemQuantityIsNull = False
        m_ItemQuantity = 0
        m__OrderItemQuantityIsNull = False
        m_OrderItemQuantity = 0
        m__OrderItemTypeIsNull = False
        m_OrderItemType = ""
        m__OrderCheckoutDateIsNull = False
        m_OrderCheckoutDate = System.DateTime.MinValue
        ' An explicitly assigned Transaction takes priority over the thread slot.
        If Transaction Is Nothing Then
            Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), System.Data.IDbTransaction)
        End If
    End Sub                   
    
    ' Variable declarations
    Private m_strOrderNo As String
    ''' <summary>
    ''' Command text being built. GetInternalRecordCount and executePrivate both write to it, so
    ''' each overwrites the other's text.
    ''' </summary>
    Private scmdbuf As String
    Private sWhereString As String
    Private m_RecordCount As Int32
    
    Private sDynWhereString As String
    Private GXt_char2 As String
    Private GXt_char1 As String
    Private sDynOrderString As String
    Private sDynRevOrderString As String
    ''' <summary>
    ''' Each m_ value has an IsNull flag filled alongside it for every row. The flag, not the value,
    ''' decides whether the row column gets DBNull.
    ''' </summary>
    Private m__OrderIDIsNull As Boolean
    Private m_OrderID As Int32
    Private m__CompanyIDIsNull As Boolean
    Private m_CompanyID As Int32
    Private m__CompanyNameIsNull As Boolean
    Private m_CompanyName As String
    Private m__CompanyTruckRunNoIsNull As Boolean
    Private m_CompanyTruckRunNo As Int32
    Private m__OrderedDateIsNull As Boolean
    Private m_OrderedDate As System.DateTime
    Private m__OrderNoIsNull As Boolean
    Private m_OrderNo As String
    Private m__ProductIDIsNull As Boolean
    Private m_ProductID As Int32
    Private m__ProductPLUCodeIsNull As Boolean
    Private m_ProductPLUCode As String
    Private m__ProductDescriptionIsNull As Boolean
    Private m_ProductDescription As String
    Private m__ItemQuantityIsNull As Boolean
    Private m_ItemQuantity As Decimal
    Private m__OrderItemQuantityIsNull As Boolean
    Private m_OrderItemQuantity As Decimal
    Private m__OrderItemTypeIsNull As Boolean
    Private m_OrderItemType As String
    Private m__OrderCheckoutDateIsNull As Boolean
    Private m_OrderCheckoutDate As System.DateTime
    ''' <summary>
    ''' Row being built in the read loop, then handed to AddRowOrdersDetails.
    ''' </summary>
    Private rowOrdersDetails As OrderShortagesDataSet.OrdersDetailsRow

    Private dsDefault As Deklarit.Data.DataStore
	''' <summary>
	''' The Select1 connection, command and reader serve the count query; the Select2 objects serve
	''' the row query.
	''' </summary>
	Private connOrdersDetailsSelect1 As Deklarit.Data.ReadOnlyConnection
	Private cmOrdersDetailsSelect1 As Deklarit.Data.ReadOnlyCommand
	Private OrdersDetailsSelect1 As System.Data.IDataReader
	Private connOrdersDetailsSelect2 As Deklarit.Data.ReadOnlyConnection
	Private cmOrdersDetailsSelect2 As Deklarit.Data.ReadOnlyCommand
    Private OrdersDetailsSelect2 As System.Data.IDataReader
End Class

''' <summary>
''' What callers reach on OrderShortagesDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IOrderShortagesDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
