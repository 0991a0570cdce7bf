Imports System.Data.SqlClient
Imports System.Resources
Imports Deklarit.Data
Imports Deklarit.Utils

Partial Public Class CompanyDataAdapter
	Inherits MarshalByRefObject
	Implements System.Data.IDataAdapter, ICompanyDataAdapter

#Region " Declarations "

#End Region

#Region " Save the current row to the DB "


	''' <summary>
	''' Saves the current row as an update. The three checks run before the statement is built, so
	''' an exception from any of them stops the method before the UPDATE executes. After that, the
	''' event is raised and the level is ended.
	''' </summary>
	Private Sub UpdateCompany()

		CheckExtendedTableCompany()
		CheckOptimisticConcurrencyCompany()
		AfterConfirmCompany()

		' Every non-key column is overwritten from the row, so a value left unchanged in
		' rowCompany is simply rewritten. CompanyID appears only in the WHERE clause and is never
		' changed here.
		Dim command As ReadWriteCommand = connDefault.GetCommand("UPDATE [Company] SET [CompanyTruckRunNo]=@CompanyTruckRunNo, [CompanyDeliveryPriority]=@CompanyDeliveryPriority, [CompanyTerminalNo]=@CompanyTerminalNo, [CompanyPricingLevel]=@CompanyPricingLevel, [CompanyInactive]=@CompanyInactive, [CompanyCreditDays]=@CompanyCreditDays, [CompanyEntity]=@CompanyEntity, [CompanyAddress]=@CompanyAddress, [CompanyPostalAddress]=@CompanyPostalAddress, [CompanyWebsite]=@CompanyWebsite, [CompanyTel]=@CompanyTel, [CompanyFax]=@CompanyFax, [CompanyEmailAddress]=@CompanyEmailAddress, [CompanyCode]=@CompanyCode, [CompanyReferenceCode]=@CompanyReferenceCode, [CompanyNote]=@CompanyNote, [CompanyOrderNote]=@CompanyOrderNote, [CompanySalesNote]=@CompanySalesNote, [CompanyStandingOrderNo]=@CompanyStandingOrderNo, [CompanyCustomText1]=@CompanyCustomText1, [CompanyCustomText2]=@CompanyCustomText2, [CompanyCustomText3]=@CompanyCustomText3, [CompanyCustomText4]=@CompanyCustomText4, [CompanyCustomText5]=@CompanyCustomText5, [CompanyRebate]=@CompanyRebate, [CompanyDiscount]=@CompanyDiscount, [CompanyStatus]=@CompanyStatus, [HooksOnLoan]=@HooksOnLoan, [CompanyRequiresOrderNo]=@CompanyRequiresOrderNo, [CompanyName]=@CompanyName, [CompanyPostcode]=@CompanyPostcode, [CompanyContact]=@CompanyContact, [CompanyEditDate]=@CompanyEditDate, [CompanyStandingOrderNoDate]=@CompanyStandingOrderNoDate, [SuburbID]=@SuburbID, [CompanyTypeID]=@CompanyTypeID, [GroupID]=@GroupID, [StateID]=@StateID  WHERE [CompanyID] = @CompanyID", False)

		' Parameters are added only when the command has none, so a command returned with its
		' parameters already in place does not get a duplicate set.
		If command.IDbCommand.Parameters.Count = 0 Then
			' SetParameter below works by position, so the order of these Add calls fixes the
			' indexes 0 to 38. A parameter inserted here shifts every later index and must be
			' matched there.
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTruckRunNo", SqlDbType.Int))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyDeliveryPriority", SqlDbType.Int))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTerminalNo", SqlDbType.SmallInt))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyPricingLevel", SqlDbType.SmallInt))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyInactive", SqlDbType.Bit))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyCreditDays", SqlDbType.VarChar, 50))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyEntity", SqlDbType.VarChar, 100))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyAddress", SqlDbType.VarChar, 200))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyPostalAddress", SqlDbType.VarChar, 200))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyWebsite", SqlDbType.VarChar, 80))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTel", SqlDbType.VarChar, 50))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyFax", SqlDbType.VarChar, 50))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyEmailAddress", SqlDbType.VarChar, 250))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyCode", SqlDbType.VarChar, 20))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyReferenceCode", SqlDbType.VarChar, 20))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyNote", SqlDbType.VarChar, 200))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyOrderNote", SqlDbType.VarChar, 200))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanySalesNote", SqlDbType.VarChar, 500))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyStandingOrderNo", SqlDbType.VarChar, 20))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyCustomText1", SqlDbType.VarChar, 200))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyCustomText2", SqlDbType.VarChar, 200))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyCustomText3", SqlDbType.VarChar, 200))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyCustomText4", SqlDbType.VarChar, 200))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyCustomText5", SqlDbType.VarChar, 200))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyRebate", SqlDbType.Decimal))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyDiscount", SqlDbType.Decimal))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyStatus", SqlDbType.SmallInt))
			command.IDbCommand.Parameters.Add(New SqlParameter("@HooksOnLoan", SqlDbType.Int))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyRequiresOrderNo", SqlDbType.Bit))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyName", SqlDbType.VarChar, 50))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyPostcode", SqlDbType.VarChar, 10))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyContact", SqlDbType.VarChar, 50))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyEditDate", SqlDbType.DateTime))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyStandingOrderNoDate", SqlDbType.DateTime))
			command.IDbCommand.Parameters.Add(New SqlParameter("@SuburbID", SqlDbType.Int))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTypeID", SqlDbType.SmallInt))
			command.IDbCommand.Parameters.Add(New SqlParameter("@GroupID", SqlDbType.Int))
			command.IDbCommand.Parameters.Add(New SqlParameter("@StateID", SqlDbType.Int))
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))

		End If

		' Index n binds the parameter added in position n. For example, index 38 is @CompanyID,
		' the 39th and last parameter, which is the WHERE key.
		command.SetParameter(0, rowCompany("CompanyTruckRunNo"))
		command.SetParameter(1, rowCompany("CompanyDeliveryPriority"))
		command.SetParameter(2, rowCompany("CompanyTerminalNo"))
		command.SetParameter(3, rowCompany("CompanyPricingLevel"))
		command.SetParameter(4, rowCompany("CompanyInactive"))
		command.SetParameter(5, rowCompany("CompanyCreditDays"))
		command.SetParameter(6, rowCompany("CompanyEntity"))
		command.SetParameter(7, rowCompany("CompanyAddress"))
		command.SetParameter(8, rowCompany("CompanyPostalAddress"))
		command.SetParameter(9, rowCompany("CompanyWebsite"))
		command.SetParameter(10, rowCompany("CompanyTel"))
		command.SetParameter(11, rowCompany("CompanyFax"))
		command.SetParameter(12, rowCompany("CompanyEmailAddress"))
		' CompanyCode is the only value right-trimmed before binding, so a code such as "C100  "
		' is written as "C100".
		command.SetParameter(13, StringUtil.ObjectStringRightTrim(rowCompany("CompanyCode")))
		command.SetParameter(14, rowCompany("CompanyReferenceCode"))
		command.SetParameter(15, rowCompany("CompanyNote"))
		command.SetParameter(16, rowCompany("CompanyOrderNote"))
		command.SetParameter(17, rowCompany("CompanySalesNote"))
		command.SetParameter(18, rowCompany("CompanyStandingOrderNo"))
		command.SetParameter(19, rowCompany("CompanyCustomText1"))
		command.SetParameter(20, rowCompany("CompanyCustomText2"))
		command.SetParameter(21, rowCompany("CompanyCustomText3"))
		command.SetParameter(22, rowCompany("CompanyCustomText4"))
		command.SetParameter(23, rowCompany("CompanyCustomText5"))
		command.SetParameter(24, rowCompany("CompanyRebate"))
		command.SetParameter(25, rowCompany("CompanyDiscount"))
		command.SetParameter(26, rowCompany("CompanyStatus"))
		command.SetParameter(27, rowCompany("HooksOnLoan"))
		command.SetParameter(28, rowCompany("CompanyRequiresOrderNo"))
		command.SetParameter(29, rowCompany("CompanyName"))
		command.SetParameter(30, rowCompany("CompanyPostcode"))
		command.SetParameter(31, rowCompany("CompanyContact"))
		command.SetParameterDateTimeObject(32, rowCompany("CompanyEditDate"))
		command.SetParameterDateObject(33, rowCompany("CompanyStandingOrderNoDate"))
		command.SetParameter(34, rowCompany("SuburbID"))
		command.SetParameter(35, rowCompany("CompanyTypeID"))
		command.SetParameter(36, rowCompany("GroupID"))
		command.SetParameter(37, rowCompany("StateID"))
		command.SetParameter(38, rowCompany("CompanyID"))

		command.ExecuteStmt()

		' Raised only after the statement has run, with the same row and StatementType.Update.
		OnCompanyUpdated(New CompanyEventArgs(rowCompany, StatementType.Update))

		EndLevelCompany()

	End Sub

#End Region

#Region " Delete the current row "

	''' <summary>
	''' Deletes the current company. It fills the lookup columns, deletes the database row with
	''' foreign-key failures masked, and turns a failure into a specific exception for the first
	''' child table found. Only then does it raise the event and mark the DataSet row deleted.
	''' </summary>
	Private Sub Delete()

		' Set first, so the mode reads Delete for every later step, including EndLevelCompany.
		Gx_mode = StatementType.Delete

		CheckOptimisticConcurrencyCompany()
		' The lookups run while the row is still undeleted, because a DataRow's values cannot be
		' read or written after Delete marks it deleted.
		OnDeleteControlsCompany()

		AfterConfirmCompany()

		Dim command As ReadWriteCommand = connDefault.GetCommand("DELETE FROM [Company]  WHERE [CompanyID] = @CompanyID", False)

		If (command.IDbCommand.Parameters.Count = 0) Then
			command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))
		End If

		' With this mask, a foreign-key failure sets ForeignKeyError on the command, which the
		' check below reads.
		command.ErrorMask = ErrorMask.Foreign_Key_Error
		command.SetParameter(0, rowCompany("CompanyID"))

		command.ExecuteStmt()

		' CheckDeleteErrorsCompany throws on the first child table that still refers to the
		' company. That exception skips the event and the row delete below, so both run only when
		' nothing is thrown.
		If command.ForeignKeyError Then
			CheckDeleteErrorsCompany()
		End If

		OnCompanyUpdated(New CompanyEventArgs(rowCompany, StatementType.Delete))

		' Reached only after the database statement ran without an exception from the checks. An
		' exception at any earlier step leaves the DataSet row undeleted.
		rowCompany.Delete()

		' The current mode is saved, Delete is forced for EndLevelCompany, and the saved mode is
		' restored afterwards.
		sMode18 = Gx_mode
		Gx_mode = StatementType.Delete

		EndLevelCompany()

		Gx_mode = sMode18

	End Sub

	''' <summary>
	''' Copies the descriptive names for the company's suburb, state, type and group into
	''' rowCompany. Each lookup uses its own read-only connection, and the reader is closed before
	''' the connection each time. A lookup that finds no row leaves the target column with its
	''' previous value.
	''' </summary>
	Private Sub OnDeleteControlsCompany()

		Dim readerReadOnlyConnection14 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection
		' NOLOCK is a SQL Server table hint that reads without taking shared locks, so the values
		' may include uncommitted changes.
		Dim SuburbCommand14 As ReadOnlyCommand = readerReadOnlyConnection14.GetCommand("SELECT [SuburbName], [SuburbPostcode] FROM [Suburb] (NOLOCK) WHERE [SuburbID] = @SuburbID ", False)

		If SuburbCommand14.IDbCommand.Parameters.Count = 0 Then
			SuburbCommand14.IDbCommand.Parameters.Add(New SqlParameter("@SuburbID", SqlDbType.Int))
		End If

		SuburbCommand14.SetParameter(0, rowCompany("SuburbID"))
		Dim CompanyDataReader14 As IDataReader = SuburbCommand14.FetchData
		' When no Suburb row matches, SuburbName and SuburbPostcode keep whatever they held
		' before.
		If SuburbCommand14.HasMoreRows Then
			rowCompany.Item("SuburbName") = dsDefault.Db.GetString(CompanyDataReader14, 0)
			rowCompany.Item("SuburbPostcode") = dsDefault.Db.GetString(CompanyDataReader14, 1)
		End If

		CompanyDataReader14.Close()
		dsDefault.CloseConnection(readerReadOnlyConnection14)

		Dim readerReadOnlyConnection15 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection
		Dim StateCommand15 As ReadOnlyCommand = readerReadOnlyConnection15.GetCommand("SELECT [StateName] FROM [State] (NOLOCK) WHERE [StateID] = @StateID ", False)

		If StateCommand15.IDbCommand.Parameters.Count = 0 Then
			StateCommand15.IDbCommand.Parameters.Add(New SqlParameter("@StateID", SqlDbType.Int))
		End If

		StateCommand15.SetParameter(0, rowCompany("StateID"))
		Dim CompanyDataReader15 As IDataReader = StateCommand15.FetchData
		If StateCommand15.HasMoreRows Then
			rowCompany.Item("StateName") = dsDefault.Db.GetString(CompanyDataReader15, 0)
		End If

		CompanyDataReader15.Close()
		dsDefault.CloseConnection(readerReadOnlyConnection15)
		' Suburb and state are always queried, but type and group are queried only when the key is
		' not null. A null key skips the query and sets the description to an empty string
		' instead.
		If Not (rowCompany.IsCompanyTypeIDNull) Then
			Dim readerReadOnlyConnection16 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection
			Dim CompanyTypeCommand16 As ReadOnlyCommand = readerReadOnlyConnection16.GetCommand("SELECT [CompanyTypeDesc] FROM [CompanyType] (NOLOCK) WHERE [CompanyTypeID] = @CompanyTypeID ", False)

			If CompanyTypeCommand16.IDbCommand.Parameters.Count = 0 Then
				CompanyTypeCommand16.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTypeID", SqlDbType.SmallInt))
			End If

			CompanyTypeCommand16.SetParameter(0, rowCompany("CompanyTypeID"))
			Dim CompanyDataReader16 As IDataReader = CompanyTypeCommand16.FetchData
			If CompanyTypeCommand16.HasMoreRows Then
				rowCompany.Item("CompanyTypeDesc") = dsDefault.Db.GetString(CompanyDataReader16, 0)
			End If

			CompanyDataReader16.Close()
			dsDefault.CloseConnection(readerReadOnlyConnection16)
		Else
			' With no type key there is nothing to look up, so the description is set to an empty
			' string rather than left as it was.
			rowCompany.Item("CompanyTypeDesc") = ""
		End If
		If Not (rowCompany.IsGroupIDNull) Then
			Dim readerReadOnlyConnection17 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection
			Dim GroupCommand17 As ReadOnlyCommand = readerReadOnlyConnection17.GetCommand("SELECT [GroupName] FROM [Group] (NOLOCK) WHERE [GroupID] = @GroupID ", False)

			If GroupCommand17.IDbCommand.Parameters.Count = 0 Then
				GroupCommand17.IDbCommand.Parameters.Add(New SqlParameter("@GroupID", SqlDbType.Int))
			End If

			GroupCommand17.SetParameter(0, rowCompany("GroupID"))
			Dim CompanyDataReader17 As IDataReader = GroupCommand17.FetchData
			If GroupCommand17.HasMoreRows Then
				rowCompany.Item("GroupName") = dsDefault.Db.GetString(CompanyDataReader17, 0)
			End If

			CompanyDataReader17.Close()
			dsDefault.CloseConnection(readerReadOnlyConnection17)
		Else
			' Same rule as the type description: a null GroupID gives an empty GroupName.
			rowCompany.Item("GroupName") = ""
		End If

	End Sub

	''' <summary>
	''' Called only after the DELETE reported a foreign-key error. It checks OrderTemplates,
	''' CompanyContact, Orders, ProductException and SpecialsCompany, in that order, for any row
	''' with this CompanyID. The first table that has one throws its own exception, and later tables
	''' are not checked. For example, a company with no templates or contacts but three orders gets
	''' OrdersInvalidDeleteException, and ProductException and SpecialsCompany are never queried.
	''' </summary>
	Private Sub CheckDeleteErrorsCompany()

		Dim readerReadOnlyConnection3 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection
		Dim OrderTemplatesCommand3 As ReadOnlyCommand = readerReadOnlyConnection3.GetCommand("SELECT [OrderTemplateID] FROM [OrderTemplates] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)

		If OrderTemplatesCommand3.IDbCommand.Parameters.Count = 0 Then
			OrderTemplatesCommand3.IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))
		End If

		OrderTemplatesCommand3.SetParameter(0, rowCompany("CompanyID"))
		Dim CompanyDataReader3 As IDataReader = OrderTemplatesCommand3.FetchData
		' The reader and connection are closed before the throw, because the Throw leaves the
		' method and skips the close calls that follow.
		If OrderTemplatesCommand3.HasMoreRows Then
			CompanyDataReader3.Close()
			dsDefault.CloseConnection(readerReadOnlyConnection3)
			' The "del" resource string is formatted with the table name as argument 0, so the
			' message names the blocking table.
			Throw New OrderTemplatesInvalidDeleteException(String.Format(resourceManager.GetString("del"), New Object() {"OrderTemplates"}))
		End If

		CompanyDataReader3.Close()

		dsDefault.CloseConnection(readerReadOnlyConnection3)

		Dim readerReadOnlyConnection5 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection
		Dim CompanyContactCommand5 As ReadOnlyCommand = readerReadOnlyConnection5.GetCommand("SELECT [CompanyContactID] FROM [CompanyContact] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)

		If CompanyContactCommand5.IDbCommand.Parameters.Count = 0 Then
			CompanyContactCommand5.IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))
		End If

		CompanyContactCommand5.SetParameter(0, rowCompany("CompanyID"))
		Dim CompanyDataReader5 As IDataReader = CompanyContactCommand5.FetchData
		If CompanyContactCommand5.HasMoreRows Then
			CompanyDataReader5.Close()
			dsDefault.CloseConnection(readerReadOnlyConnection5)
			Throw New CompanyContactInvalidDeleteException(String.Format(resourceManager.GetString("del"), New Object() {"CompanyContact"}))
		End If

		CompanyDataReader5.Close()

		dsDefault.CloseConnection(readerReadOnlyConnection5)

		Dim readerReadOnlyConnection8 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection
		Dim OrdersCommand8 As ReadOnlyCommand = readerReadOnlyConnection8.GetCommand("SELECT [OrderID] FROM [Orders] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)

		If OrdersCommand8.IDbCommand.Parameters.Count = 0 Then
			OrdersCommand8.IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))
		End If

		OrdersCommand8.SetParameter(0, rowCompany("CompanyID"))
		Dim CompanyDataReader8 As IDataReader = OrdersCommand8.FetchData
		If OrdersCommand8.HasMoreRows Then
			CompanyDataReader8.Close()
			dsDefault.CloseConnection(readerReadOnlyConnection8)
			Throw New OrdersInvalidDeleteException(String.Format(resourceManager.GetString("del"), New Object() {"Orders"}))
		End If

		CompanyDataReader8.Close()

		dsDefault.CloseConnection(readerReadOnlyConnection8)

		Dim readerReadOnlyConnection9 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection
		' Only whether any row exists matters here; the selected columns are never read.
		Dim ProductExceptionCommand9 As ReadOnlyCommand = readerReadOnlyConnection9.GetCommand("SELECT [ProductID], [CompanyID] FROM [ProductException] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)

		If ProductExceptionCommand9.IDbCommand.Parameters.Count = 0 Then
			ProductExceptionCommand9.IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))
		End If

		ProductExceptionCommand9.SetParameter(0, rowCompany("CompanyID"))
		Dim CompanyDataReader9 As IDataReader = ProductExceptionCommand9.FetchData
		If ProductExceptionCommand9.HasMoreRows Then
			CompanyDataReader9.Close()
			dsDefault.CloseConnection(readerReadOnlyConnection9)
			Throw New ProductExceptionInvalidDeleteException(String.Format(resourceManager.GetString("del"), New Object() {"ProductException"}))
		End If

		CompanyDataReader9.Close()

		dsDefault.CloseConnection(readerReadOnlyConnection9)

		Dim readerReadOnlyConnection10 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection
		Dim SpecialsCompanyCommand10 As ReadOnlyCommand = readerReadOnlyConnection10.GetCommand("SELECT [SpecialID], [CompanyID] FROM [SpecialsCompany] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)

		If SpecialsCompanyCommand10.IDbCommand.Parameters.Count = 0 Then
			SpecialsCompanyCommand10.IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))
		End If

		SpecialsCompanyCommand10.SetParameter(0, rowCompany("CompanyID"))
		Dim CompanyDataReader10 As IDataReader = SpecialsCompanyCommand10.FetchData
		If SpecialsCompanyCommand10.HasMoreRows Then
			CompanyDataReader10.Close()
			dsDefault.CloseConnection(readerReadOnlyConnection10)
			Throw New SpecialsCompanyInvalidDeleteException(String.Format(resourceManager.GetString("del"), New Object() {"SpecialsCompany"}))
		End If

		CompanyDataReader10.Close()

		dsDefault.CloseConnection(readerReadOnlyConnection10)

	End Sub
#End Region

#Region " Cleanup at end of level "
	''' <summary>
	''' Compares the current mode with Insert. The If holds no statements, so the method returns
	''' without changing anything in any mode.
	''' </summary>
	Private Sub EndLevelCompany()

		If Not (Gx_mode = StatementType.Insert) Then
		End If

	End Sub
#End Region

End Class
