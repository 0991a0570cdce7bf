Option Strict Off
Option Explicit On

Imports System
Imports Deklarit.Data
Imports Deklarit.Utils
Imports System.Data.SqlClient
Imports AppConfigNamespace

''' <summary>
''' Loads, pages, counts and saves ProductGroup rows between a ProductGroupDataSet and the
''' ProductGroup table through a DataStore that InitializeMembers builds fresh at the start of each
''' public call and Cleanup disposes at the end. Reads use read-only connections: one row by key
''' through GetByPrimaryKey, or a scan whose SQL is built from startRow and maxRows and streamed
''' record by record into the table. Update walks the changed rows inside one read-write transaction
''' and chooses insert, delete or update for each row. Before each update or delete, the stored row
''' is read again under UPDLOCK and compared with the row's original values. Helper methods share
''' fields such as rowProductGroup, Gx_mode, RcdFound37 and the reader fields instead of taking
''' arguments, so each public method resets them before use.
''' </summary>
Public Class ProductGroupDataAdapter
	Inherits MarshalByRefObject
	Implements System.Data.IDataAdapter, IProductGroupDataAdapter


  #Region " Delegates, Events, Class Definition "
	''' <summary>
	''' Signature shared by the ProductGroupUpdating and ProductGroupUpdated events.
	''' </summary>
	Public Delegate Sub ProductGroupUpdateEventHandler(ByVal sender As Object, ByVal e As ProductGroupEventArgs)

	''' <summary>
	''' Does no setup; each Fill, FillPage, GetRecordCount and Update call runs InitializeMembers
	''' itself.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Resets per-call state: a new empty ProductGroupSet, cleared flags and original-value
	''' holders, and a new DataStore on the configured SQL Server connection string. Every public
	''' entry point calls this first, so a DataStore disposed by Cleanup at the end of an earlier
	''' call is never used again.
	''' </summary>
	Private Sub InitializeMembers()
		Me.ProductGroupSet = New ProductGroupDataSet
		Initialize()
    dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
	End Sub

	''' <summary>
	''' Update passes this transaction to GetReadWriteConnection. When it is unset, Initialize fills
	''' it from the thread's named data slot.
	''' </summary>
	Public Property Transaction() As System.Data.IDbTransaction Implements IProductGroupDataAdapter.Transaction
		Get
			Return daCurrentTransaction
		End Get
		Set(ByVal Value As System.Data.IDbTransaction)
			daCurrentTransaction = Value
		End Set
	End Property


	''' <summary>
	''' Always reports Passthrough, and the setter discards what it is given.
	''' </summary>
	Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
		Get
			Return Data.MissingMappingAction.Passthrough
		End Get
			Set(ByVal Value As Data.MissingMappingAction)
		End Set
	End Property


	''' <summary>
	''' Always reports Ignore, and the setter discards what it is given.
	''' </summary>
	Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
		Get
			Return Data.MissingSchemaAction.Ignore
		End Get
			Set(ByVal Value As Data.MissingSchemaAction)
		End Set
	End Property

	''' <summary>
	''' Each read builds a new empty collection, so the adapter keeps no mappings between reads.
	''' </summary>
	Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements Data.IDataAdapter.TableMappings
		Get
			Return New System.Data.Common.DataTableMappingCollection
		End Get
	End Property

	''' <summary>
	''' Returns the tables already in dataSet without touching the database, and schemaType plays no
	''' part. With 3 tables the array is declared with upper bound 2, which gives exactly 3 slots
	''' for CopyTo.
	''' </summary>
	Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema
		Dim tables() As System.Data.DataTable = New System.Data.DataTable(dataSet.Tables.Count - 1) {}
		dataSet.Tables.CopyTo(tables, 0)
		Return tables
    End Function
#End Region

#Region "Fill"
	''' <summary>
	''' Takes the key from the record's ProductGroupID column and hands it to Fill(dataSet,
	''' Integer), so a key with no row raises ProductGroupNotFoundException.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As ProductGroupDataSet, ByVal dataRecord As System.Data.IDataRecord) As Integer
  ' Fill() para BC.
  ' Debe usar productGroupID para keys int 
    Return Me.Fill(dataSet, CInt(dataRecord.Item("ProductGroupID")))
  End Function

  Public Overridable Function Fill(ByVal dataSet As ProductGroupDataSet, ByVal dataRecord As System.Data.DataRow) As Integer
  ' Fill() para BC.
  ' Debe usar productGroupID para keys int 
    Return Me.Fill(dataSet, CInt(dataRecord.Item("ProductGroupID")))
  End Function

	''' <summary>
	''' Core Filling method
	''' </summary>
	Public Overridable Function FillByProductGroupID(ByVal dataSet As ProductGroupDataSet, ByVal productGroupID As Integer) As Boolean
    ' Points the working set at the caller's dataSet and builds a detached row that holds only the
    ' key. GetByPrimaryKey reads that key from the row and fills in the other columns when a match
    ' exists.
    InitializeMembers()
  	Me.ProductGroupSet = dataSet
  	Me.rowProductGroup = Me.ProductGroupSet.ProductGroup.NewProductGroupRow
  	Me.rowProductGroup.ProductGroupID = productGroupID
		Try
			' The row is added only when it was found. AcceptChanges then marks it Unchanged, so a
			' later Update does not treat it as an insert.
			LoadTableProductgroup()
			If RcdFound37 = 1 Then
				Me.rowProductGroup.AcceptChanges()
			End If
		Finally
			Cleanup()
		End Try
		' GetByPrimaryKey set RcdFound37; zero means no row has this key, and that is reported as
		' False rather than thrown.
		If Not (RcdFound37<>0) Then
			Return False
		End If
		Return True
	End Function

	''' <summary>
	''' Turns a False result into ProductGroupNotFoundException, with the message formatted from the
	''' "inex" resource and the entity name. It returns 1, the one row loaded.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As ProductGroupDataSet, ByVal productGroupID as Integer) As Integer
		If Not FillByProductGroupID(dataSet, productGroupID)	Then
			Throw New ProductGroupNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "ProductGroup"))
		End If
		Return 1
	End Function

	''' <summary>
	''' Once GetFillParameters has created the parameter array, the first parameter's value is
	''' parsed as a key and only that row is loaded; otherwise every row is loaded. For example, a
	''' value of 7 loads group 7 alone, or throws if group 7 does not exist.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As ProductGroupDataSet) As Integer
		If Not (fillDataParameters Is Nothing) AndAlso Not (fillDataParameters(0).Value Is Nothing) Then
			Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString()))
		Else
		Try
		  InitializeMembers()
      Me.ProductGroupSet = dataSet
      Dim rowsBefore As Integer = dataSet.ProductGroup.Rows.Count
      ' Passing startRow 0 and maxRows -1 picks the unpaged query in ScanStartProductgroup, and
      ' the row limit in LoadDataProductgroup is never reached.
      LoadChildProductgroup(0, -1)
      dataSet.AcceptChanges()
      Return dataSet.ProductGroup.Rows.Count - rowsBefore
		Finally
		  Cleanup()
		End Try
		End If
	End Function

	''' <summary>
	''' A ProductGroupDataSet is filled in place. Any other DataSet is filled through a temporary
	''' ProductGroupDataSet, whose tables and rows are then merged into it.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IProductGroupDataAdapter.Fill
	  Me.ProductGroupSet = TryCast(dataSet, ProductGroupDataSet)
		If Not (Me.ProductGroupSet Is Nothing) Then
		  Return Fill(Me.ProductGroupSet)
	  Else
		  Me.ProductGroupSet = New ProductGroupDataSet
		  Dim rowsLoaded As Integer = Fill(Me.ProductGroupSet)
		  dataSet.Merge(Me.ProductGroupSet)
		  Return rowsLoaded
	  End If
	End Function

	''' <summary>
	''' Skips startRow rows and adds at most maxRows rows, ordered by ProductGroupID. For example,
	''' startRow 20 and maxRows 10 load the 21st through 30th groups. maxRows 0 loads nothing, and a
	''' negative maxRows loads every row and ignores startRow.
	''' </summary>
	Public Overridable Function FillPage(ByVal dataSet As ProductGroupDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IProductGroupDataAdapter.FillPage
		InitializeMembers()
	    Me.ProductGroupSet = dataSet
		Try
			LoadChildProductgroup(startRow, maxRows)
			dataSet.AcceptChanges()
		Finally
			Cleanup()
		End Try
		Return 0
	End Function


	''' <summary>
	''' The NOLOCK hint lets the count include rows that other transactions have inserted or deleted
	''' but not yet committed.
	''' </summary>
	Public Overridable Function GetRecordCount() As Integer
		InitializeMembers()
		Try
			Return GetInternalRecordCount()
		Finally
			Cleanup()
		End Try
	End Function

	Private Function GetInternalRecordCount() As Integer
		connProductGroupSelect1 = Me.dsDefault.GetReadOnlyConnection()
		cmProductGroupSelect1 = connProductGroupSelect1.GetCommand("SELECT COUNT(*) FROM [ProductGroup] (NOLOCK) ", False)
		Me.ProductGroupSelect1 = cmProductGroupSelect1.FetchData()
		' COUNT(*) always returns one row; a null first column is mapped to 0.
		If Me.ProductGroupSelect1.IsDBNull(0) Then
			GetInternalRecordCount = 0
		Else			
			GetInternalRecordCount = Me.ProductGroupSelect1.GetInt32(0)
		End If
		Me.ProductGroupSelect1.Close()
		Me.dsDefault.CloseConnection(connProductGroupSelect1)
	End Function

	''' <summary>
	''' Creates the single ProductGroupID parameter on the first call and returns that same array
	''' afterwards. Setting its Value makes Fill(ProductGroupDataSet) load only that key.
	''' </summary>
	Public Overridable Function GetFillParameters() As System.Data.IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
		If fillDataParameters Is Nothing Then
  		Dim parameter0 As New SqlClient.SqlParameter("ProductGroupID", SqlDbType.Int)
      fillDataParameters = New SqlClient.SqlParameter(0) {parameter0}
    End If
		Return fillDataParameters
	End Function

#End Region

#Region "Update"
	''' <summary>
	''' Writes every changed row of the set inside one transaction on the read-write connection,
	''' which joins Transaction when one is set. Any exception rolls back all rows written in this
	''' call and is thrown again. AcceptChanges runs only after every row has been written.
	''' </summary>
	Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update, IProductGroupDataAdapter.Update
		Dim rowProductGroup As ProductGroupDataSet.ProductGroupRow

		InitializeMembers()

		' CType throws InvalidCastException for a DataSet of another type, so the Nothing branch
		' below is reached only when the argument itself is Nothing.
		Try
			ProductGroupSet = CType(dataSet, ProductGroupDataSet)
		Catch
			Cleanup()
			Throw
		End Try

		If Not (Me.ProductGroupSet Is Nothing) Then
			connDefault = Me.dsDefault.GetReadWriteConnection(daCurrentTransaction)
			Try
				connDefault.BeginTransaction()

				' Iterating the table also visits Deleted rows. Before the branch,
				' ReadRowProductgroup sets Gx_mode, the original values and _Gxremove for the
				' current row.
				For Each rowProductGroup In Me.ProductGroupSet.ProductGroup
  			  Me.rowProductGroup = rowProductGroup
  				If Deklarit.Data.Helpers.IsRowChanged(Me.rowProductGroup) Then
  					ReadRowProductgroup()
					' Added rows are inserted, Deleted rows are removed, and other changed rows
					' are updated.
					If Me.rowProductGroup.RowState = DataRowState.Added Then
  					  InsertProductgroup()
					Else If _Gxremove Then
  					  Delete()
					Else
  					  UpdateProductgroup()
				    End If
				End If
		    Next
				connDefault.Commit()
		    dataSet.AcceptChanges()
			Catch e As Exception
				' Rolls back every statement already run in this call. Because AcceptChanges was
				' not reached, the dataset still holds its pending changes and can be saved again.
				connDefault.Rollback()
				Throw e
			Finally
			  Cleanup()
			End Try

		Else
			Cleanup()
			Throw New ArgumentException(resourceManager.GetString("nulldset"))
		End If

		Return 0
 	End Function

#End Region

#Region "Load Methods - Levels"
	''' <summary>
	''' Looks up the key already placed in rowProductGroup and adds the row to the table only when
	''' it is found. An unknown key leaves the table unchanged.
	''' </summary>
	Private Sub LoadTableProductgroup()
		GetByPrimaryKey()
		If RcdFound37 = 1 Then
			AddRowProductgroup()
    End If
		
	End Sub

	''' <summary>
	''' Adds the current scan row. LoadDataProductgroup then creates a new row for the next record,
	''' so each table row is a separate object.
	''' </summary>
	Private Sub LoadRowProductgroup()
		AddRowProductgroup()
	End Sub

	''' <summary>
	''' Prepares one changed row for writing by setting Gx_mode from its RowState and storing the
	''' description and active values that the concurrency check will compare with the database.
	''' Added rows have no Original version, so their current values are stored instead.
	''' </summary>
	Private Sub ReadRowProductgroup()
		Gx_mode = Deklarit.Utils.Mode.FromRowState(Me.rowProductGroup.RowState)
		If Me.rowProductGroup.RowState = DataRowState.Added Then
			Me.m__ProductGroupDescriptionOriginal = Me.rowProductGroup("ProductGroupDescription")
			Me.m__ProductGroupActiveOriginal = Me.rowProductGroup("ProductGroupActive")
		Else
			Me.m__ProductGroupDescriptionOriginal = Me.rowProductGroup("ProductGroupDescription", DataRowVersion.Original)
			Me.m__ProductGroupActiveOriginal = Me.rowProductGroup("ProductGroupActive", DataRowVersion.Original)
		End If
		_Gxremove = (Me.rowProductGroup.RowState = DataRowState.Deleted)

		If _Gxremove Then
			' The current values of a Deleted row cannot be read, so the working row is replaced
			' by a copy built from the original version. Delete then works on this copy.
			Me.rowProductGroup = CType(Deklarit.Utils.DataSetUtil.CloneOriginalDataRow(Me.rowProductGroup), ProductGroupDataSet.ProductGroupRow)
		End If

	End Sub
#End Region

#Region "DAO Get By PrimaryKey"
	''' <summary>
	''' Reads the row whose key matches rowProductGroup's ProductGroupID on its own read-only
	''' connection. When a row matches, its three columns are copied into rowProductGroup and
	''' RcdFound37 is set to 1; when none matches, RcdFound37 is set to 0.
	''' </summary>
	Private Sub GetByPrimaryKey()
	Dim dsreader As IDataReader
		Dim cm As Deklarit.Data.ReadOnlyCommand
		Dim conn As Deklarit.Data.ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection()

	  	cm = conn.GetCommand("SELECT [ProductGroupID], [ProductGroupDescription], [ProductGroupActive] FROM [ProductGroup] (NOLOCK) WHERE [ProductGroupID] = @ProductGroupID ", False)
	  	If (cm.IDbCommand.Parameters.Count = 0) Then
	  		cm.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductGroupID", SqlDbType.Int))
	  	End If
	  	cm.SetParameter(0, Me.rowProductGroup("ProductGroupID"))
	  	dsreader = cm.FetchData()
	  	If cm.HasMoreRows Then
  	    RcdFound37 = 1
  	      rowProductGroup.Item("ProductGroupID") = Me.dsDefault.Db.GetInt32(dsreader, 0)
  	      rowProductGroup.Item("ProductGroupDescription") = Me.dsDefault.Db.GetString(dsreader, 1)
  	      rowProductGroup.Item("ProductGroupActive") = Me.dsDefault.Db.GetBoolean(dsreader, 2)

	  		    sMode37 = Me.Gx_mode
	  		    Me.Gx_mode = StatementType.Select
	  		    Me.Gx_mode = sMode37

  	  Else
        RcdFound37 = 0
	  	End If
	  	dsreader.Close
	  	Me.dsDefault.CloseConnection(conn)
	End Sub

	''' <summary>
	''' Skipped for inserts. For other modes it reads the stored row under UPDLOCK on the
	''' transaction's connection, which keeps the row locked until commit or rollback. A missing
	''' row, or a description or active flag that differs from the loaded values, raises
	''' ProductGroupDataChangedException. For example, if a row was loaded as "Tools" and another
	''' user saved "Hardware", the read returns "Hardware" and this save is refused.
	''' </summary>
	Private Sub CheckOptimisticConcurrencyProductgroup()
  	Dim cm As ReadWriteCommand
  	Dim rcdReader As IDataReader
  	If Gx_mode <> StatementType.Insert Then
  		cm = Me.connDefault.GetCommand("SELECT [ProductGroupID], [ProductGroupDescription], [ProductGroupActive] FROM [ProductGroup] (UPDLOCK) WHERE [ProductGroupID] = @ProductGroupID ", False)
  		If cm.IDbCommand.Parameters.Count = 0 Then
  			cm.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductGroupID", SqlDbType.Int))
  		End If
  		cm.SetParameter(0, Me.rowProductGroup("ProductGroupID"))
  		rcdReader = cm.FetchData()
  		If cm.Locked Then
  			rcdReader.Close()
  			Throw New ProductGroupDataLockedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "ProductGroup"))
  		End If
  		' OrElse tests HasMoreRows first, so when the row has been deleted the column reads never
  		' run against an empty reader.
  		If Not cm.HasMoreRows OrElse _
  				  Not StringUtil.ObjectStringEquals(Me.m__ProductGroupDescriptionOriginal, Me.dsDefault.Db.GetString(rcdReader, 1)) OrElse _
  				  Not m__ProductGroupActiveOriginal.Equals(Me.dsDefault.Db.GetBoolean(rcdReader, 2)) Then   
  			rcdReader.Close()
  			Throw New ProductGroupDataChangedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "ProductGroup"))
  		End If
  		rcdReader.Close()
  	End If
  End Sub

	''' <summary>
	''' Raises Updating, inserts the description and active flag, and writes the key that the
	''' database assigned back into the row. Listeners to ProductGroupUpdated therefore see the real
	''' key.
	''' </summary>
	Private Sub InsertProductgroup()
	Dim rcdReader As IDataReader
		CheckOptimisticConcurrencyProductgroup()
		AfterConfirmProductgroup()
		Dim cm As Deklarit.Data.ReadWriteCommand
		cm = Me.connDefault.GetCommand( _
	  	   "INSERT INTO [ProductGroup] ([ProductGroupDescription], [ProductGroupActive]) VALUES (@ProductGroupDescription, @ProductGroupActive); SELECT SCOPE_IDENTITY()", False _
	    )
    If cm.IDbCommand.Parameters.Count = 0 Then
  		cm.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductGroupDescription", SqlDbType.VarChar, 200))
  		cm.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductGroupActive", SqlDbType.Bit))
  	End If
  	cm.SetParameter(0, Me.rowProductGroup("ProductGroupDescription"))
  	cm.SetParameter(1, Me.rowProductGroup("ProductGroupActive"))
  	rcdReader = cm.FetchData()
  	' SCOPE_IDENTITY returns a decimal, which is why the value is read as Decimal and then
  	' converted to Int32.
  	rowProductGroup.ProductGroupID = Convert.ToInt32(rcdReader.GetDecimal(0))
  	rcdReader.Close()
    If cm.DupKey Then
	    End If 
	  OnProductGroupUpdated(New ProductGroupEventArgs(rowProductGroup, StatementType.Insert))
  	EndLevelProductgroup()
	End Sub

	''' <summary>
	''' Writes the description and active flag by key. The UPDLOCK taken by the concurrency check
	''' keeps other writers away from the row between the check and this statement.
	''' </summary>
	Private Sub UpdateProductgroup()
		CheckOptimisticConcurrencyProductgroup()
		AfterConfirmProductgroup()
		Dim cm As Deklarit.Data.ReadWriteCommand
		cm  = Me.connDefault.GetCommand( _
	  	   "UPDATE [ProductGroup] SET [ProductGroupDescription]=@ProductGroupDescription, [ProductGroupActive]=@ProductGroupActive  WHERE [ProductGroupID] = @ProductGroupID", False _
	    )
	    If cm.IDbCommand.Parameters.Count = 0 Then
    		cm.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductGroupDescription", SqlDbType.VarChar, 200))
		cm.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductGroupActive", SqlDbType.Bit))
		cm.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductGroupID", SqlDbType.Int))
    	End If
    	
  	cm.SetParameter(0, Me.rowProductGroup("ProductGroupDescription"))
  	cm.SetParameter(1, Me.rowProductGroup("ProductGroupActive"))
  	cm.SetParameter(2, Me.rowProductGroup("ProductGroupID"))
  	cm.ExecuteStmt()
      OnProductGroupUpdated(New ProductGroupEventArgs(rowProductGroup, StatementType.Update))
  	EndLevelProductgroup()
	End Sub

	''' <summary>
	''' Gx_mode is set to Delete so that both the concurrency check and the Updating event treat
	''' this as a delete.
	''' </summary>
	Private Sub Delete()
		Me.Gx_mode = StatementType.Delete
		CheckOptimisticConcurrencyProductgroup()
		AfterConfirmProductgroup()
		Dim cm As Deklarit.Data.ReadWriteCommand
		cm = Me.connDefault.GetCommand( _
	  	  "DELETE FROM [ProductGroup]  WHERE [ProductGroupID] = @ProductGroupID", False _
	    )
	    If cm.IDbCommand.Parameters.Count = 0 Then
  		    cm.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductGroupID", SqlDbType.Int))
  		End If
  	cm.ErrorMask = CType(2, Deklarit.Data.ErrorMask)
  	cm.SetParameter(0, Me.rowProductGroup("ProductGroupID"))
  	cm.ExecuteStmt()
      ' A foreign key error reported by the command leads to a lookup of referencing Product rows,
      ' which throws when any remain.
      If cm.ForeignKeyError Then
          CheckDeleteErrorsProductgroup()
      End If
      OnProductGroupUpdated(New ProductGroupEventArgs(rowProductGroup, StatementType.Delete))
  	Me.rowProductGroup.Delete()
		sMode37 = Me.Gx_mode
		Me.Gx_mode = StatementType.Delete
  	EndLevelProductgroup()
  	Me.Gx_mode = sMode37
	End Sub
	''' <summary>
	''' Looks for any Product row with this ProductGroupID on a separate read-only connection. A
	''' single match throws ProductInvalidDeleteException, which escapes to Update and rolls back
	''' the whole batch. The connection is closed on both paths.
	''' </summary>
	Private Sub CheckDeleteErrorsProductgroup()
		Dim rcdReader As IDataReader
		Dim cm As Deklarit.Data.ReadOnlyCommand
		Dim conn As Deklarit.Data.ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection()
		cm = conn.GetCommand("SELECT [ProductID] FROM [Product] (NOLOCK) WHERE [ProductGroupID] = @ProductGroupID ", False)
		If cm.IDbCommand.Parameters.Count = 0 Then
  			cm.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductGroupID", SqlDbType.Int))
  		End If
  		cm.SetParameter (0, Me.rowProductGroup("ProductGroupID"))
  		rcdReader = cm.FetchData()
  		If cm.HasMoreRows Then
  		  rcdReader.Close()
  		  Me.dsDefault.CloseConnection(conn)
  			Throw New ProductInvalidDeleteException(String.Format(resourceManager.GetString("del"), "Product"))
  		End If
  		rcdReader.Close()
   		Me.dsDefault.CloseConnection(conn)
  	End Sub


	Private Sub EndLevelProductgroup()
    If Gx_mode <> StatementType.Insert Then
	    End If 

    End Sub
#End Region

#Region " Scan "
  	''' <summary>
  	''' Builds the scan SQL from the page arguments, opens the reader, and loads its first record
  	''' into rowProductGroup.
  	''' </summary>
  	Private Sub ScanStartProductgroup(ByVal startRow as Integer, ByVal maxRows as Integer)
    	Me.connProductGroupSelect4 = Me.dsDefault.GetReadOnlyConnection()	    	
	    ' A negative maxRows selects the unpaged query. Otherwise startRow 0 uses a plain TOP
	    ' maxRows.
	    If (maxRows >= 0) Then
  		    If startRow = 0 Then 
	  		    Me.scmdbuf = "SELECT TOP " & maxRows.ToString() & "  [ProductGroupID], [ProductGroupDescription], [ProductGroupActive] FROM [ProductGroup] (NOLOCK) ORDER BY [ProductGroupID]"
  		    Else
	  		    ' Takes TOP maxRows of the keys that are not among the first startRow keys. With
	  		    ' startRow 20 and maxRows 10, the 20 lowest keys are excluded and the next 10 are
	  		    ' returned.
	  		    Me.scmdbuf = "SELECT [ProductGroupID], [ProductGroupDescription], [ProductGroupActive] FROM [ProductGroup] (NOLOCK) WHERE [ProductGroupID] IN ( SELECT TOP " & maxRows.ToString() & " [ProductGroupID]  FROM [ProductGroup] (NOLOCK) WHERE [ProductGroupID] NOT IN ( SELECT TOP " & startRow.ToString() & " [ProductGroupID]  FROM [ProductGroup] (NOLOCK) ORDER BY [ProductGroupID]) ORDER BY [ProductGroupID]) ORDER BY [ProductGroupID]"
  		    End If 
	  	  Else
  		      Me.scmdbuf = "SELECT [ProductGroupID], [ProductGroupDescription], [ProductGroupActive] FROM [ProductGroup] (NOLOCK) ORDER BY [ProductGroupID] "
  		  End If
  		      
		Me.cmProductGroupSelect4 = Me.connProductGroupSelect4.GetCommand(scmdbuf, False)
		Me.ProductGroupSelect4 = cmProductGroupSelect4.FetchData()
      ' Cleared here so that only ScanLoadProductgroup's result decides whether a record was read.
      Me.RcdFound37 = 0
  	  ScanLoadProductgroup()
  	End Sub

  	''' <summary>
  	''' Stores Read's result in the command's HasMoreRows, which ScanLoadProductgroup tests. At the
  	''' end of the data RcdFound37 stays 0 and the load loop stops.
  	''' </summary>
  	Private Sub ScanNextProductgroup()
  	  Me.cmProductGroupSelect4.HasMoreRows = Me.ProductGroupSelect4.Read()
  	  Me.RcdFound37 = 0
  	  ScanLoadProductgroup()
  	End Sub

  	''' <summary>
  	''' Copies the current reader record into rowProductGroup and sets RcdFound37 to 1 when a record
  	''' exists; otherwise the row is left untouched.
  	''' </summary>
  	Private Sub ScanLoadProductgroup()
  		Gx_mode = StatementType.Select
  	    If Me.cmProductGroupSelect4.HasMoreRows Then 
    	    Me.RcdFound37 = 1

  		  rowProductGroup.Item("ProductGroupID") = Me.dsDefault.Db.GetInt32(ProductGroupSelect4, 0)
  		  rowProductGroup.Item("ProductGroupDescription") = Me.dsDefault.Db.GetString(ProductGroupSelect4, 1)
  		  rowProductGroup.Item("ProductGroupActive") = Me.dsDefault.Db.GetBoolean(ProductGroupSelect4, 2)

  	    End If 

  	End Sub

  	''' <summary>
  	''' Closes the scan reader and its connection. LoadDataProductgroup calls this even when no
  	''' record was found.
  	''' </summary>
  	Private Sub ScanEndProductgroup()
  	ProductGroupSelect4.Close
  	Me.dsDefault.CloseConnection(Me.connProductGroupSelect4)
  	End Sub


	''' <summary>
	''' An exception thrown by a listener propagates out of Update and rolls back the transaction.
	''' </summary>
	Private Sub AfterConfirmProductgroup()
		OnProductGroupUpdating(New ProductGroupEventArgs(Me.rowProductGroup, Me.Gx_mode))
	End Sub

	Private Sub CreateNewRowProductgroup()
		Me.rowProductGroup = Me.ProductGroupSet.ProductGroup.NewProductGroupRow
	End Sub


	''' <summary>
	''' The order matters: the row must exist before ScanStartProductgroup loads the first record
	''' into it.
	''' </summary>
	Private Sub LoadChildProductgroup(ByVal startRow as Integer, ByVal maxRows as Integer)
  		CreateNewRowProductgroup()
  		ScanStartProductgroup(startRow, maxRows)
  		LoadDataProductgroup(maxRows)
  	End Sub

	''' <summary>
	''' Adds scanned records until the reader is exhausted or maxRows rows have been added. For
	''' example, maxRows 2 over 5 rows adds two rows and stops when currentRow reaches 2, while
	''' maxRows -1 never matches currentRow, so every row is added. BeginLoadData suspends
	''' notifications, index maintenance and constraints until EndLoadData.
	''' </summary>
	Private Sub LoadDataProductgroup(ByVal maxRows As Integer)
	Dim currentRow As Integer
		currentRow = 0
		ProductGroupSet.ProductGroup.BeginLoadData()
		If RcdFound37 <> 0 Then
  		    ' Loads the first record again, into the same row ScanStartProductgroup already
  		    ' filled.
  		    ScanLoadProductgroup()
  		    Do While (RcdFound37 <> 0 AndAlso currentRow <> maxRows)
  			    currentRow = currentRow + 1
  			    LoadRowProductgroup()
  			           CreateNewRowProductgroup()
  			           ScanNextProductgroup()
  		    Loop
  		End If
  		ScanEndProductgroup()
  		ProductGroupSet.ProductGroup.EndLoadData()
  	End Sub

	Private Sub AddRowProductgroup()
		ProductGroupSet.ProductGroup.AddProductGroupRow(Me.rowProductGroup)
	End Sub
#End Region

#Region " Events "
	''' <summary>
	''' Raised after each insert, update or delete statement, still inside the transaction.
	''' </summary>
	Public Event ProductGroupUpdated As ProductGroupUpdateEventHandler

	''' <summary>
	''' ProductGroupUpdatedEvent is the backing field that VB generates for the event; it is Nothing
	''' when no handler is attached.
	''' </summary>
	Private Sub OnProductGroupUpdated(ByVal e As ProductGroupEventArgs)
		If Not ProductGroupUpdatedEvent Is Nothing Then
			RaiseEvent ProductGroupUpdated(Me, e)
		End If
	End Sub

	''' <summary>
	''' Raised before each write statement, after the concurrency check.
	''' </summary>
	Public Event ProductGroupUpdating As ProductGroupUpdateEventHandler

	Private Sub OnProductGroupUpdating(ByVal e As ProductGroupEventArgs)
		If Not ProductGroupUpdatingEvent Is Nothing Then
			RaiseEvent ProductGroupUpdating(Me, e)
		End If
	End Sub
#End Region

#Region " Cleanup "
	''' <summary>
	''' Disposes the DataStore built by InitializeMembers; the next public call builds a new one.
	''' </summary>
	Protected Sub Cleanup()
		Me.dsDefault.Dispose()
	End Sub
#End Region

#Region " Private Stuff "
  	''' <summary>
  	''' When no transaction is set, it takes the one stored in the thread's "_Deklarit_Transaction"
  	''' named data slot; GetData returns Nothing if that slot was never filled.
  	''' </summary>
  	Private Sub Initialize()
		resourceManager = Deklarit.Utils.ResourceManager.Instance
		RcdFound37 = 0
		_Gxremove = false
		Me.m__ProductGroupDescriptionOriginal = New Object()
		Me.m__ProductGroupActiveOriginal = New Object()
		scmdbuf = ""
   		If Transaction Is Nothing Then
            Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), System.Data.IDbTransaction)
    	End If
  	End Sub

  	''' <summary>
  	''' Public backing field of Transaction; assigning it directly has the same effect as setting
  	''' the property.
  	''' </summary>
  	Public daCurrentTransaction As System.Data.IDbTransaction

  	Private scmdbuf As String

  	''' <summary>
  	''' Working dataset of the current call. Fill(DataSet) sets it to the caller's set or to a
  	''' temporary set.
  	''' </summary>
  	Public ProductGroupSet as ProductGroupDataSet
  	''' <summary>
  	''' The row being read or written. Key lookup, scanning and every write method act on this field
  	''' rather than on a row argument.
  	''' </summary>
  	Public rowProductGroup as ProductGroupDataSet.ProductGroupRow
  	Private _Gxremove as Boolean
  	Private dsDefault as DataStore
  	Private resourceManager As System.Resources.ResourceManager
  	''' <summary>
  	''' Set to 1 when the last key lookup or scan step found a record and 0 otherwise. It decides
  	''' FillByProductGroupID's result and ends the load loop.
  	''' </summary>
  	Private RcdFound37 as Short
  	Private connProductGroupSelect1 as ReadOnlyConnection
  	Private cmProductGroupSelect1 as ReadOnlyCommand
  	Private ProductGroupSelect1 as IDataReader
  	Private connDefault as ReadWriteConnection
  	''' <summary>
  	''' Nothing until GetFillParameters runs. Once it is set, Fill(ProductGroupDataSet) loads a
  	''' single key instead of all rows.
  	''' </summary>
  	Public fillDataParameters() As System.Data.SqlClient.SqlParameter
  	Private connProductGroupSelect4 as ReadOnlyConnection
  	''' <summary>
  	''' Statement type of the current write. It is passed in event args, and the concurrency check
  	''' tests it to skip inserts.
  	''' </summary>
  	Private Gx_mode as System.Data.StatementType
  	Private sMode37 as System.Data.StatementType
  	Private cmProductGroupSelect4 as ReadOnlyCommand
  	Private ProductGroupSelect4 as IDataReader
  	''' <summary>
  	''' Values from when the row was loaded, which the concurrency check compares with what the
  	''' database holds now.
  	''' </summary>
  	Private m__ProductGroupDescriptionOriginal as Object
  	Private m__ProductGroupActiveOriginal as Object

#End Region

#Region "Data entities exceptions"

	''' <summary>
	''' Thrown by Fill(dataSet, productGroupID) when no row has the key. The protected constructor
	''' lets the exception be deserialized across remoting boundaries.
	''' </summary>
	<Serializable()> _
	Public Class ProductGroupNotFoundException
		Inherits Deklarit.DataNotFoundException
		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class

	''' <summary>
	''' Thrown when the command reports the row as locked during the UPDLOCK read.
	''' </summary>
	<Serializable()> _
	Public Class ProductGroupDataLockedException
		Inherits Deklarit.DataLockedException
		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class

	''' <summary>
	''' Thrown when the stored row is gone or its description or active flag differs from the loaded
	''' values.
	''' </summary>
	<Serializable()> _
	Public Class ProductGroupDataChangedException
		Inherits Deklarit.DataChangedException
		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class

	''' <summary>
	''' Thrown on delete when Product rows still reference the group.
	''' </summary>
	<Serializable()> _
	Public Class ProductInvalidDeleteException
		Inherits Deklarit.InvalidDeleteException
		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class

#End Region

#Region "Event Classes"
	''' <summary>
	''' Row holds the adapter's working row itself, not a copy. Column changes a listener makes
	''' during ProductGroupUpdating on an insert or update are therefore part of what is written,
	''' while assigning a different row to Row has no effect on the adapter.
	''' </summary>
	Public Class ProductGroupEventArgs
		Inherits EventArgs

		Public _statementType As System.Data.StatementType
		Public _dataRow As ProductGroupDataSet.ProductGroupRow

		Public Sub New(ByVal row As ProductGroupDataSet.ProductGroupRow, ByVal statementType As System.Data.StatementType)
			Me._dataRow = row
			Me._statementType = statementType
		End Sub

		Public ReadOnly Property StatementType() As System.Data.StatementType
			Get
				Return Me._statementType
			End Get
		End Property

		Public Property Row() As ProductGroupDataSet.ProductGroupRow
			Get
				Return Me._dataRow
			End Get
			Set (ByVal Value As ProductGroupDataSet.ProductGroupRow)
				Me._dataRow = Value
			End Set
		End Property
	End Class
#End Region

End Class

''' <summary>
''' What callers reach on ProductGroupDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IProductGroupDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As System.Data.IDbTransaction
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Function FillPage(ByVal dataSet As ProductGroupDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Update(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
