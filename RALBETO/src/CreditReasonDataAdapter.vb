Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Runtime.Serialization

Imports Deklarit
Imports Deklarit.Data
Imports Deklarit.Utils

''' <summary>
''' Data adapter for the CreditReason table: it fills a typed CreditReasonDataSet from SQL Server
''' and writes changed rows back. Each public entry point calls InitializeMembers to reset per-call
''' state and open a fresh DataStore, and most of them call Cleanup in a Finally block. The private
''' helpers all share the fields declared at the end of the class, so they must run only inside one
''' such call and one call at a time.
''' </summary>
Public Class CreditReasonDataAdapter
	Inherits System.MarshalByRefObject
	Implements IDataAdapter, ICreditReasonDataAdapter
    ''' <summary>
    ''' Typed dataset the current call reads into or writes from. Each public call reassigns it
    ''' after InitializeMembers, because that method replaces it with an empty dataset.
    ''' </summary>
    Public CreditReasonSet As CreditReasonDataSet
    ''' <summary>
    ''' Transaction handed to GetReadWriteConnection in Update. When it is Nothing, Initialize takes
    ''' one from the thread's "_Deklarit_Transaction" named data slot.
    ''' </summary>
    Public daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' Row the private helpers work on: a detached new row being filled during loads, or the
    ''' changed row during Update. For a deleted row it is a clone holding the original values.
    ''' </summary>
    Public rowCreditReason As CreditReasonDataSet.CreditReasonRow
    ''' <summary>
    ''' When set, Fill(CreditReasonDataSet) uses the value of element 0 as the CreditReasonID and
    ''' loads only that record instead of the whole table.
    ''' </summary>
    Public fillDataParameters As SqlParameter()
    Public Property Transaction() As IDbTransaction Implements ICreditReasonDataAdapter.Transaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property

#Region "Event Handlers Methods and Definitions"
    ' Define UpdatedEventHandler
    Public Event CreditReasonUpdated As CreditReasonUpdateEventHandler
    ''' <summary>
    ''' Raised after the INSERT, UPDATE or DELETE has run, with the written row and its statement
    ''' type.
    ''' </summary>
    Private Sub OnCreditReasonUpdated(ByVal e As CreditReasonEventArgs)
        RaiseEvent CreditReasonUpdated(Me, e)
    End Sub
    Public Delegate Sub CreditReasonUpdateEventHandler(ByVal sender As Object, ByVal e As CreditReasonEventArgs)
    ' Define UpdatingEventHandler
    Public Event CreditReasonUpdating As CreditReasonUpdateEventHandler
    ''' <summary>
    ''' Raised from AfterConfirmCreditreason after the concurrency check and before the SQL
    ''' statement runs. The args carry Gx_mode as the statement type.
    ''' </summary>
    Private Sub OnCreditReasonUpdating(ByVal e As CreditReasonEventArgs)
        RaiseEvent CreditReasonUpdating(Me, e)
    End Sub
#End Region
#Region "EventArgs Class"
    ''' <summary>
    ''' Event payload that pairs the row being written with the kind of statement being run for it.
    ''' </summary>
    Public Class CreditReasonEventArgs
		Inherits System.EventArgs
		Public _statementType As StatementType
		Public _dataRow As CreditReasonDataSet.CreditReasonRow

		Public Sub New(ByVal row As CreditReasonDataSet.CreditReasonRow, ByVal statementType As StatementType)
			MyBase.New()
			_dataRow = row
			_statementType = statementType
		End Sub

		Public ReadOnly Property StatementType() As StatementType
			Get
				Return _statementType
			End Get
		End Property
		Public Property Row() As CreditReasonDataSet.CreditReasonRow
			Get
				Return _dataRow
			End Get
			Set(ByVal Value As CreditReasonDataSet.CreditReasonRow)
				_dataRow = Value
			End Set
		End Property
	End Class
#End Region
    ' Temp implementation
    <Serializable()> Public Class CreditReasonNotFoundException
        Inherits DataNotFoundException
        ''' <summary>
        ''' Thrown by Fill(dataSet, creditReasonID) when no row has the requested key.
        ''' </summary>
        Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		''' <summary>
		''' Serialization constructor, so the exception can be rebuilt when it crosses a remoting or
		''' serialization boundary.
		''' </summary>
		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class
	' Temp Implementation
	<Serializable()> Public Class CreditReasonDataLockedException
		Inherits DataLockedException
		''' <summary>
		''' Thrown when the UPDLOCK re-read in CheckOptimisticConcurrencyCreditreason reports that
		''' the row is locked.
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class
	' Temp Implementation
	<Serializable()> Public Class CreditReasonDataChangedException
		Inherits DataChangedException
		''' <summary>
		''' Thrown when the row has vanished, or when its stored description or active flag differ
		''' from the original values held in the dataset.
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class
    ' Temp Implementation
    <Serializable()> Public Class OrdersInvalidDeleteException
        Inherits InvalidDeleteException
        ''' <summary>
        ''' Thrown when a delete fails on a foreign key and Orders rows still reference the credit
        ''' reason.
        ''' </summary>
        Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class
#Region "IDataAdapter Implementation"
    ' Implement IDataAdapter.MissingMappingAction
    Property MissingMappingAction() As System.Data.MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            ' Always Passthrough; the setter below discards any assigned value.
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
        End Set
    End Property

    ' Implement IDataAdapter.MissingSchemaAction
    Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)
        End Set
    End Property

    ' Implement IDataAdapter.TableMappings
    ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            ' A new empty collection is built on every get, so mappings added to the returned
            ' object are not kept.
            Dim list As New System.Data.Common.DataTableMappingCollection()

            Return list
        End Get
    End Property

    ' Implement IDataAdapter.FillSchema()
	Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
        ' Don't perform schema definition
        Dim tables(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(tables, 0)
        Return tables
    End Function

    ''' <summary>
    ''' Loads the single record whose key is in the CreditReasonID column. CInt throws on DBNull or
    ''' on a value that is not numeric.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As CreditReasonDataSet, ByVal dataRecord As IDataRecord) As Integer
        Return Fill(dataSet, CInt(dataRecord("CreditReasonID")))
    End Function

    Public Overridable Function Fill(ByVal dataSet As CreditReasonDataSet, ByVal dataRecord As DataRow) As Integer
        Return Fill(dataSet, CInt(dataRecord("CreditReasonID")))
    End Function

    ' FillByPrimaryKey
    Public Overridable Function FillByCreditReasonID(ByVal dataSet As CreditReasonDataSet, ByVal creditReasonID As Integer) As Boolean
        InitializeMembers()
        CreditReasonSet = dataSet
        rowCreditReason = CreditReasonSet.CreditReason.NewCreditReasonRow
        rowCreditReason.CreditReasonID = creditReasonID
        Try
            LoadTableCreditreason()
            ' AcceptChanges marks the loaded row Unchanged, so a later Update on the same dataset
            ' does not insert it again.
            If RcdFound45 = 1 Then
                rowCreditReason.AcceptChanges()
            End If
        Finally
            Cleanup()
        End Try
        ' RcdFound45 still holds the lookup result after Cleanup, because Cleanup only disposes
        ' the data store.
        If RcdFound45 = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Missing keys raise CreditReasonNotFoundException using the "inex" resource text. Returns 1,
    ''' the one row loaded.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As CreditReasonDataSet, ByVal creditReasonID As Integer) As Integer
        If Not (FillByCreditReasonID(dataSet, creditReasonID)) Then
            Throw New CreditReasonNotFoundException(String.Format(CultureInfo.InvariantCulture, resManager.GetString("inex"), New Object() {"CreditReason"}))
        End If
        Return 1
    End Function
    ' Fill a whole dataset
    Public Overridable Function Fill(ByVal dataSet As CreditReasonDataSet) As Integer
        ' GetFillParameters creates the parameter without a value, so this branch needs the caller
        ' to set Value first. For example, a Value of 7 is parsed from "7" and loads only key 7.
        If Not (fillDataParameters Is Nothing) AndAlso Not (fillDataParameters(0).Value Is Nothing) Then
            Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString))
        Else
            Try
                InitializeMembers()
                CreditReasonSet = dataSet
                ' A startRow of 0 with a maxRows of -1 selects every row ordered by key, with no
                ' TOP clause.
                Dim rowsBefore As Integer = dataSet.CreditReason.Rows.Count
                LoadChildCreditreason(0, -1)
                dataSet.AcceptChanges()
                Return dataSet.CreditReason.Rows.Count - rowsBefore
            Finally
                Cleanup()
            End Try
        End If
        Return 0
    End Function

    ' Implement IDataAdapter.Fill(DataSet)
    Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, ICreditReasonDataAdapter.Fill
        ' A typed dataset is filled directly. Any other DataSet gets the rows by merging a
        ' temporary typed dataset into it, so it gains the CreditReason table and rows.
        CreditReasonSet = TryCast(dataSet, CreditReasonDataSet)
        If Not Me.CreditReasonSet Is Nothing Then
            Return Me.Fill(CreditReasonSet)
        Else
            Me.CreditReasonSet = New CreditReasonDataSet()
            Dim rowsLoaded As Integer = Fill(Me.CreditReasonSet)
            dataSet.Merge(Me.CreditReasonSet)
            Return rowsLoaded
        End If
    End Function
    ' Implement Fill page
    Public Overridable Function FillPage(ByVal dataSet As CreditReasonDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        InitializeMembers()
        CreditReasonSet = dataSet
        Try
            LoadChildCreditreason(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try
        Return 0
    End Function

    ' GetRecordCount
    Public Overridable Function GetRecordCount() As Integer
        InitializeMembers()
        Try
            Return GetInternalRecordCount()
        Finally
            Cleanup()
        End Try
    End Function

    ''' <summary>
    ''' Counts rows with a NOLOCK read, so rows in uncommitted transactions can be counted. A NULL
    ''' result is turned into 0.
    ''' </summary>
    Private Function GetInternalRecordCount() As Integer
        connCreditReasonSelect1 = dsDefault.GetReadOnlyConnection()
        cmCreditReasonSelect1 = connCreditReasonSelect1.GetCommand("SELECT COUNT(*) FROM [CreditReason] (NOLOCK) ", False)
        CreditReasonSelect1 = cmCreditReasonSelect1.FetchData
        Dim count As Integer
        If (CreditReasonSelect1.IsDBNull(0)) Then
            count = 0
        Else
            count = CreditReasonSelect1.GetInt32(0)
        End If
        CreditReasonSelect1.Close()
        dsDefault.CloseConnection(connCreditReasonSelect1)
        Return count
    End Function
    ' GetFillParameters
    Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters, ICreditReasonDataAdapter.GetFillParameters
        ' Creates the single CreditReasonID parameter once and returns the same array afterwards.
        ' A value set on it therefore stays set and switches later Fill(CreditReasonDataSet) calls
        ' to that one key.
        If (fillDataParameters Is Nothing) Then
            Dim idParameter As SqlParameter = New SqlParameter("CreditReasonID", SqlDbType.Int)
            fillDataParameters = New SqlParameter() {idParameter}
        End If
        Return fillDataParameters
    End Function

    ' Implement IDataAdapter.Update(DataSet)
	Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update, ICreditReasonDataAdapter.Update
        Dim row As CreditReasonDataSet.CreditReasonRow
        Dim ex As Exception
        Dim typedSet As CreditReasonDataSet = CType(dataSet, CreditReasonDataSet)
        InitializeMembers()
        connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)
        ' CType throws InvalidCastException for a DataSet that is not a CreditReasonDataSet, so
        ' the Nothing check below only catches a null argument.
        CreditReasonSet = typedSet

        If Not (Me.CreditReasonSet Is Nothing) Then
            Try
                connDefault.BeginTransaction()
                For Each row In Me.CreditReasonSet.CreditReason
                    rowCreditReason = row
                    ' Do nothing for unchanged rows
                    If (Helpers.IsRowChanged(rowCreditReason)) Then
                        ' Sets Gx_mode and captures the original values used by the concurrency
                        ' check. For a Deleted row it also swaps in a clone, because the current
                        ' version of a Deleted row's fields cannot be read.
                        ReadRowCreditreason()
                        ' Logic to detect if we are inserting or updating
                        If (rowCreditReason.RowState = DataRowState.Added) Then
                            InsertCreditreason()
                        ElseIf (_Gxremove) Then
                            Delete()
                        Else
                            UpdateCreditreason()
                        End If
                    End If
                Next

                connDefault.Commit()
                dataSet.AcceptChanges()
            Catch ex
                connDefault.Rollback()
                Throw ex
            Finally
                Cleanup()
            End Try
        Else
            Cleanup()
            Throw New ArgumentException(resManager.GetString("nulldset"))
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Only a found row is attached, so a missing key leaves the dataset unchanged.
    ''' </summary>
    Private Sub LoadTableCreditreason()
        GetByPrimaryKey()
        If RcdFound45 = 1 Then
            AddRowCreditreason()
        End If
    End Sub

    Private Sub LoadRowCreditreason()
        AddRowCreditreason()
    End Sub

    Private Sub ReadRowCreditreason()
        ' Gx_mode decides whether CheckOptimisticConcurrencyCreditreason compares anything, and it
        ' is passed in the Updating event args.
        Gx_mode = Utils.Mode.FromRowState(rowCreditReason.RowState)
        ' An Added row has no original version, so its current values are taken instead. They are
        ' never compared, because inserts skip the concurrency check.
        If rowCreditReason.RowState <> DataRowState.Added Then
            m__CreditReasonDescriptionOriginal = rowCreditReason("CreditReasonDescription", DataRowVersion.Original)
            m__CreditReasonActiveOriginal = rowCreditReason("CreditReasonActive", DataRowVersion.Original)
        Else
            m__CreditReasonDescriptionOriginal = rowCreditReason("CreditReasonDescription")
            m__CreditReasonActiveOriginal = rowCreditReason("CreditReasonActive")
        End If
        _Gxremove = (rowCreditReason.RowState = DataRowState.Deleted)
        If _Gxremove Then
            rowCreditReason = CType(DataSetUtil.CloneOriginalDataRow(rowCreditReason), CreditReasonDataSet.CreditReasonRow)
        End If
    End Sub

    ''' <summary>
    ''' Reads the row whose key is already on rowCreditReason back into that same row, and sets
    ''' RcdFound45 to 1 or 0. It uses its own read-only NOLOCK connection, separate from any write
    ''' transaction.
    ''' </summary>
    Private Sub GetByPrimaryKey()
        Dim cmCreditReasonSelect As ReadOnlyCommand
        Dim connCreditReasonSelect As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
        cmCreditReasonSelect = connCreditReasonSelect.GetCommand("SELECT [CreditReasonID], [CreditReasonDescription], " + "[CreditReasonActive] FROM [CreditReason] (NOLOCK) WHERE [CreditReasonID] = @Cr" + "editReasonID ", False)
        Dim CreditReasonSelect As IDataReader
        ' Adding the parameter only when the list is empty keeps exactly one entry, which
        ' SetParameter(0, ...) addresses by position.
        If cmCreditReasonSelect.IDbCommand.Parameters.Count = 0 Then
            cmCreditReasonSelect.IDbCommand.Parameters.Add(New SqlParameter("@CreditReasonID", SqlDbType.Int))
        End If
        cmCreditReasonSelect.SetParameter(0, rowCreditReason("CreditReasonID"))
        CreditReasonSelect = cmCreditReasonSelect.FetchData
        If cmCreditReasonSelect.HasMoreRows Then
            RcdFound45 = 1
            rowCreditReason("CreditReasonID") = dsDefault.Db.GetInt32(CreditReasonSelect, 0)
            rowCreditReason("CreditReasonDescription") = dsDefault.Db.GetString(CreditReasonSelect, 1)
            rowCreditReason("CreditReasonActive") = dsDefault.Db.GetBoolean(CreditReasonSelect, 2)
            sMode45 = Gx_mode
            Gx_mode = StatementType.Select
            Gx_mode = sMode45
        Else
            RcdFound45 = 0
        End If
        CreditReasonSelect.Close()
        dsDefault.CloseConnection(connCreditReasonSelect)
    End Sub

    ''' <summary>
    ''' For updates and deletes, re-reads the row with UPDLOCK on the transaction's connection, so
    ''' the row stays locked until commit. It then compares the stored description and active flag
    ''' with the originals. For example, if the row was loaded as "Damaged" and someone has since
    ''' saved "Broken", CreditReasonDataChangedException is thrown and Update rolls back every row.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencyCreditreason()
        Dim cmCreditReasonSelect As ReadWriteCommand
        Dim CreditReasonSelect As IDataReader
        If Not (Gx_mode = StatementType.Insert) Then
            cmCreditReasonSelect = connDefault.GetCommand("SELECT [CreditReasonID], [CreditReasonDescript" + "ion], [CreditReasonActive] FROM [CreditReason] (UPDLOCK) WHERE [CreditReasonID] = @Cred" + "itReasonID ", False)
            If cmCreditReasonSelect.IDbCommand.Parameters.Count = 0 Then
                cmCreditReasonSelect.IDbCommand.Parameters.Add(New SqlParameter("@CreditReasonID", SqlDbType.Int))
            End If
            cmCreditReasonSelect.SetParameter(0, rowCreditReason("CreditReasonID"))
            CreditReasonSelect = cmCreditReasonSelect.FetchData
            ' A lock reported by the command stops the write before any values are compared.
            If cmCreditReasonSelect.Locked Then
                CreditReasonSelect.Close()
                Throw New CreditReasonDataLockedException(String.Format(CultureInfo.InvariantCulture, resManager.GetString("lock"), New Object() {"CreditReason"}))
            End If
            ' OrElse stops at a missing row, so the columns are read only when a row exists. The
            ' description is compared with ObjectStringEquals, and the active flag with Equals on
            ' the boxed Boolean.
            If Not (cmCreditReasonSelect.HasMoreRows) OrElse Not (Utils.StringUtil.ObjectStringEquals(m__CreditReasonDescriptionOriginal, dsDefault.Db.GetString(CreditReasonSelect, 1))) OrElse Not (m__CreditReasonActiveOriginal.Equals(dsDefault.Db.GetBoolean(CreditReasonSelect, 2))) Then
                CreditReasonSelect.Close()
                Throw New CreditReasonDataChangedException(String.Format(CultureInfo.InvariantCulture, resManager.GetString("waschg"), New Object() {"CreditReason"}))
            End If
            CreditReasonSelect.Close()
        End If
    End Sub

    ''' <summary>
    ''' Inserts without the key and reads the new identity back with SCOPE_IDENTITY, which gives the
    ''' identity generated in this statement's scope, not one generated by a trigger.
    ''' </summary>
    Private Sub InsertCreditreason()
        ' Gx_mode is Insert here, so the concurrency check returns without querying.
        CheckOptimisticConcurrencyCreditreason()
        AfterConfirmCreditreason()
        Dim cmCreditReasonInsert As ReadWriteCommand = connDefault.GetCommand("INSERT INTO [CreditReason] ([CreditReasonDescri" + "ption], [CreditReasonActive]) VALUES (@CreditReasonDescription, @CreditReasonA" + "ctive); SELECT SCOPE_IDENTITY()", False)
        Dim CreditReasonInsert As IDataReader
        If cmCreditReasonInsert.IDbCommand.Parameters.Count = 0 Then
            cmCreditReasonInsert.IDbCommand.Parameters.Add(New SqlParameter("@CreditReasonDescription", SqlDbType.VarChar, 50))
            cmCreditReasonInsert.IDbCommand.Parameters.Add(New SqlParameter("@CreditReasonActive", SqlDbType.Bit))
        End If
        cmCreditReasonInsert.SetParameter(0, rowCreditReason("CreditReasonDescription"))
        cmCreditReasonInsert.SetParameter(1, rowCreditReason("CreditReasonActive"))
        CreditReasonInsert = cmCreditReasonInsert.FetchData
        ' SCOPE_IDENTITY returns numeric(38,0), hence GetDecimal followed by conversion to Int32.
        ' Writing the key back onto the row means the dataset holds the database key after
        ' AcceptChanges.
        rowCreditReason.CreditReasonID = Convert.ToInt32(CreditReasonInsert.GetDecimal(0))
        CreditReasonInsert.Close()
        If cmCreditReasonInsert.DupKey Then
        End If
        ' Handlers of the Updated event already see the newly assigned CreditReasonID on the row.
        OnCreditReasonUpdated(New CreditReasonEventArgs(rowCreditReason, StatementType.Insert))
        EndLevelCreditreason()
    End Sub

    ''' <summary>
    ''' Updates the description and active flag by key after the concurrency check. The key column
    ''' itself is never changed.
    ''' </summary>
    Private Sub UpdateCreditreason()
        CheckOptimisticConcurrencyCreditreason()
        AfterConfirmCreditreason()
        Dim cmCreditReasonUpdate As ReadWriteCommand = connDefault.GetCommand("UPDATE [CreditReason] SET [CreditReasonDescript" + "ion]=@CreditReasonDescription, [CreditReasonActive]=@CreditReasonActive  WHER" + "E [CreditReasonID] = @CreditReasonID", False)
        If cmCreditReasonUpdate.IDbCommand.Parameters.Count = 0 Then
            cmCreditReasonUpdate.IDbCommand.Parameters.Add(New SqlParameter("@CreditReasonDescription", SqlDbType.VarChar, 50))
            cmCreditReasonUpdate.IDbCommand.Parameters.Add(New SqlParameter("@CreditReasonActive", SqlDbType.Bit))
            cmCreditReasonUpdate.IDbCommand.Parameters.Add(New SqlParameter("@CreditReasonID", SqlDbType.Int))
        End If
        cmCreditReasonUpdate.SetParameter(0, rowCreditReason("CreditReasonDescription"))
        cmCreditReasonUpdate.SetParameter(1, rowCreditReason("CreditReasonActive"))
        cmCreditReasonUpdate.SetParameter(2, rowCreditReason("CreditReasonID"))
        cmCreditReasonUpdate.ExecuteStmt()
        OnCreditReasonUpdated(New CreditReasonEventArgs(rowCreditReason, StatementType.Update))
        EndLevelCreditreason()
    End Sub

	''' <summary>
	''' Deletes by key after the concurrency check, working on the original-values clone made in
	''' ReadRowCreditreason.
	''' </summary>
	Private Sub Delete()
		' Setting Delete explicitly makes the concurrency check run and makes the Updating event
		' report a delete.
		Gx_mode = StatementType.Delete
		CheckOptimisticConcurrencyCreditreason()
		AfterConfirmCreditreason()
		Dim cmCreditReasonDelete As ReadWriteCommand = connDefault.GetCommand("DELETE FROM [CreditReason]  WHERE [CreditReasonID] = @CreditReasonID", False)
		If cmCreditReasonDelete.IDbCommand.Parameters.Count = 0 Then
			cmCreditReasonDelete.IDbCommand.Parameters.Add(New SqlParameter("@CreditReasonID", SqlDbType.Int))
		End If
        cmCreditReasonDelete.ErrorMask = ErrorMask.NoRowsError
		cmCreditReasonDelete.SetParameter(0, rowCreditReason("CreditReasonID"))
		cmCreditReasonDelete.ExecuteStmt()
		' Orders is queried only after a foreign key error. Its exception propagates to Update,
		' which rolls back the whole batch.
		If cmCreditReasonDelete.ForeignKeyError Then
			CheckDeleteErrorsCreditreason()
		End If
		OnCreditReasonUpdated(New CreditReasonEventArgs(rowCreditReason, StatementType.Delete))
		rowCreditReason.Delete()
		sMode45 = Gx_mode
		Gx_mode = StatementType.Delete
		EndLevelCreditreason()
		Gx_mode = sMode45
	End Sub

    ''' <summary>
    ''' Looks up Orders rows that reference the key, on a separate read-only NOLOCK connection, so
    ''' the lookup does not wait on locks held by the write transaction. Any match raises
    ''' OrdersInvalidDeleteException with the "del" text naming Orders. Both paths close the reader
    ''' and the connection before leaving.
    ''' </summary>
    Private Sub CheckDeleteErrorsCreditreason()
        Dim cmOrdersSelect As ReadOnlyCommand
        Dim connOrdersSelect As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
        cmOrdersSelect = connOrdersSelect.GetCommand("SELECT [OrderID] FROM [Orders] (NOLOCK) WHERE [CreditReasonID] = @CreditReasonID ", False)
        Dim OrdersSelect As IDataReader
        If cmOrdersSelect.IDbCommand.Parameters.Count = 0 Then
            cmOrdersSelect.IDbCommand.Parameters.Add(New SqlParameter("@CreditReasonID", SqlDbType.Int))
        End If
        cmOrdersSelect.SetParameter(0, rowCreditReason("CreditReasonID"))
        OrdersSelect = cmOrdersSelect.FetchData
        If cmOrdersSelect.HasMoreRows Then
            OrdersSelect.Close()
            dsDefault.CloseConnection(connOrdersSelect)
            Throw New OrdersInvalidDeleteException(String.Format(resManager.GetString("del"), New Object() {"Orders"}))
        End If
        OrdersSelect.Close()
        dsDefault.CloseConnection(connOrdersSelect)
    End Sub

    Private Sub EndLevelCreditreason()
        If Gx_mode <> StatementType.Insert Then
        End If
    End Sub


    ''' <summary>
    ''' Builds the scan query. A negative maxRows reads everything; a startRow of 0 uses TOP
    ''' maxRows; otherwise it takes the TOP maxRows keys that are not among the TOP startRow keys,
    ''' all ordered by CreditReasonID. For example, startRow 5 and maxRows 3 give the rows ranked 6
    ''' to 8.
    ''' </summary>
    Private Sub ScanStartCreditreason(ByVal startRow As Integer, ByVal maxRows As Integer)
        connCreditReasonSelect4 = dsDefault.GetReadOnlyConnection()
        If maxRows >= 0 Then
            If startRow = 0 Then
                scmdbuf = "SELECT TOP " + maxRows.ToString() + "  [CreditReasonID], [CreditReas" + "onDescription], [CreditReasonActive] FROM [CreditReason] (NOLOCK) ORDER BY [Cr" + "editReasonID]"
            Else
                scmdbuf = "SELECT [CreditReasonID], [CreditReasonDescription], [CreditReasonActive" + "] FROM [CreditReason] (NOLOCK) WHERE [CreditReasonID] IN (" + " SELECT TOP " + maxRows.ToString() + " [CreditReasonID]  " + "FROM [CreditReason] (NOLOCK) WHERE [CreditReasonID] NOT IN (" + " SELECT TOP " + startRow.ToString() + " [CreditReasonID]  " + "FROM [CreditReason] (NOLOCK) ORDER BY [CreditReasonID])" + " ORDER BY [CreditReasonID]" + ") ORDER BY [CreditReasonID]"
            End If
        Else
            scmdbuf = "SELECT [CreditReasonID], [CreditReasonDescription], [CreditReasonActive" + "] FROM [CreditReason] (NOLOCK) ORDER BY [CreditReasonID] "
        End If
        cmCreditReasonSelect4 = connCreditReasonSelect4.GetCommand(scmdbuf, False)
        ' ScanLoadCreditreason checks HasMoreRows straight after FetchData, so it relies on
        ' FetchData already positioning on the first row. ScanNextCreditreason advances with Read
        ' itself.
        CreditReasonSelect4 = cmCreditReasonSelect4.FetchData
        RcdFound45 = 0
        ScanLoadCreditreason()
    End Sub

    ''' <summary>
    ''' Copies the result of Read into HasMoreRows, so the next ScanLoadCreditreason call knows
    ''' whether a row is there.
    ''' </summary>
    Private Sub ScanNextCreditreason()
        cmCreditReasonSelect4.HasMoreRows = CreditReasonSelect4.Read
        RcdFound45 = 0
        ScanLoadCreditreason()
    End Sub

    ''' <summary>
    ''' Copies the current reader row into rowCreditReason and sets RcdFound45 to 1. At the end of
    ''' the results RcdFound45 stays at the 0 set by the caller, which ends the load loop.
    ''' </summary>
    Private Sub ScanLoadCreditreason()
        Gx_mode = StatementType.Select
        If cmCreditReasonSelect4.HasMoreRows Then
            RcdFound45 = 1
            rowCreditReason("CreditReasonID") = dsDefault.Db.GetInt32(CreditReasonSelect4, 0)
            rowCreditReason("CreditReasonDescription") = dsDefault.Db.GetString(CreditReasonSelect4, 1)
            rowCreditReason("CreditReasonActive") = dsDefault.Db.GetBoolean(CreditReasonSelect4, 2)
        End If
    End Sub

    ''' <summary>
    ''' Must follow every scan start; LoadDataCreditreason calls it for empty and non-empty results
    ''' alike.
    ''' </summary>
    Private Sub ScanEndCreditreason()
        CreditReasonSelect4.Close()
        dsDefault.CloseConnection(connCreditReasonSelect4)
    End Sub


    ''' <summary>
    ''' Because this runs before the SQL statement, a handler that throws aborts the write, and
    ''' Update rolls back the transaction.
    ''' </summary>
    Private Sub AfterConfirmCreditreason()
		OnCreditReasonUpdating(New CreditReasonEventArgs(rowCreditReason, Gx_mode))
	End Sub

    Private Sub CreateNewRowCreditreason()
        rowCreditReason = CreditReasonSet.CreditReason.NewCreditReasonRow()
    End Sub

    ''' <summary>
    ''' Starts with a fresh detached row, because ScanLoadCreditreason writes into rowCreditReason.
    ''' </summary>
    Private Sub LoadChildCreditreason(ByVal startRow As Integer, ByVal maxRows As Integer)
        CreateNewRowCreditreason()
        ScanStartCreditreason(startRow, maxRows)
        LoadDataCreditreason(maxRows)
    End Sub

    ''' <summary>
    ''' BeginLoadData suspends notifications, index upkeep and constraints while rows are added.
    ''' Each pass adds the filled row, makes a new row and reads the next one. count stops the loop
    ''' at maxRows, and with -1 it never matches, so every row is loaded. The spare row made after
    ''' the last read is never added.
    ''' </summary>
    Private Sub LoadDataCreditreason(ByVal maxRows As Integer)
        CreditReasonSet.CreditReason.BeginLoadData()
        Dim count As Integer = 0
        If (RcdFound45 <> 0) Then
            ScanLoadCreditreason()
            Do While (Not (RcdFound45 = 0) AndAlso (Not (count = maxRows)))
                count = (count + 1)
                LoadRowCreditreason()
                CreateNewRowCreditreason()
                ScanNextCreditreason()
            Loop
        End If
        ScanEndCreditreason()
        CreditReasonSet.CreditReason.EndLoadData()
    End Sub

    ''' <summary>
    ''' Attaching makes the row part of the table. Rows that never reach this call stay detached and
    ''' are discarded.
    ''' </summary>
    Private Sub AddRowCreditreason()
        CreditReasonSet.CreditReason.AddCreditReasonRow(rowCreditReason)
    End Sub
    ' Constructor
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Runs first in every public call. It replaces CreditReasonSet, resets the shared state and
    ''' opens a new DataStore on Configuration.ConnectionString, which Cleanup disposes.
    ''' </summary>
    Private Sub InitializeMembers()
        CreditReasonSet = New CreditReasonDataSet()
        Initialize()
        ' Declare Data Stores
        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
    End Sub

    Private Sub Initialize()
        resManager = Utils.ResourceManager.Instance

        Me.RcdFound45 = 0
        Me._Gxremove = False
        Me.m__CreditReasonDescriptionOriginal = New Object
        Me.m__CreditReasonActiveOriginal = New Object
        Me.scmdbuf = ""

        ' An explicitly set Transaction wins. Otherwise the thread's "_Deklarit_Transaction" slot
        ' supplies one, which may itself be Nothing.
        If (Me.Transaction Is Nothing) Then
            Me.Transaction = CType(Threading.Thread.GetData(Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If

    End Sub


    ''' <summary>
    ''' Disposes the DataStore created by InitializeMembers. Callers run it in Finally blocks so
    ''' that it also runs after a failure.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub

#End Region

#Region "Class Level Declarations"


    ''' <summary>
    ''' 1 when the last by-key read or scan step found a row, 0 otherwise. It decides
    ''' FillByCreditReasonID's result and ends the load loop.
    ''' </summary>
    Dim RcdFound45 As Short
    ''' <summary>
    ''' SQL text of the current scan, built in ScanStartCreditreason from startRow and maxRows.
    ''' </summary>
    Dim scmdbuf As String

    ''' <summary>
    ''' True while Update is processing a row whose state is Deleted.
    ''' </summary>
    Dim _Gxremove As Boolean

    Dim dsDefault As DataStore
    Private resManager As System.Resources.ResourceManager

    Dim connCreditReasonSelect1 As ReadOnlyConnection
    Dim cmCreditReasonSelect1 As ReadOnlyCommand
    Dim CreditReasonSelect1 As IDataReader
    ''' <summary>
    ''' Read-write connection opened by Update. All inserts, updates, deletes and UPDLOCK reads go
    ''' through it, so they share one transaction.
    ''' </summary>
    Dim connDefault As ReadWriteConnection
    Dim connCreditReasonSelect4 As ReadOnlyConnection
    Dim cmCreditReasonSelect4 As ReadOnlyCommand
    Dim CreditReasonSelect4 As IDataReader
    ''' <summary>
    ''' Statement type of the write for the current row. It is read by the concurrency check and
    ''' passed in the Updating event args.
    ''' </summary>
    Dim Gx_mode As StatementType
    ''' <summary>
    ''' Saves Gx_mode while it is temporarily overwritten.
    ''' </summary>
    Dim sMode45 As StatementType
    ''' <summary>
    ''' Original description and active values captured in ReadRowCreditreason for the concurrency
    ''' comparison.
    ''' </summary>
    Dim m__CreditReasonDescriptionOriginal As Object
    Dim m__CreditReasonActiveOriginal As Object

#End Region
End Class

''' <summary>
''' What callers reach on CreditReasonDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface ICreditReasonDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As IDbTransaction
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Overloads Function GetFillParameters() As IDataParameter()
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
