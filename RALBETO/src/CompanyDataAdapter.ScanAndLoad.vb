Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Utils
Imports Deklarit.Utils.StringUtil

Partial Public Class CompanyDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter
    Implements ICompanyDataAdapter


#Region " Data Elements "

#End Region

#Region " Data Retrieval "

    ''' <summary>
    ''' Runs the query for companies whose SuburbID equals rowCompany's SuburbID, ordered by
    ''' CompanyID, and copies the first row if there is one. All variants read with NOLOCK, so rows
    ''' may include changes that other transactions have not yet committed. The INNER JOINs drop
    ''' companies without a matching Suburb or State, while the LEFT JOINs keep companies that have
    ''' no type or group.
    ''' </summary>
    Private Sub ScanBySuburbID(ByVal startRow As Integer, ByVal maxRows As Integer)
        connCompanySelect5 = dsDefault.GetReadOnlyConnection
        ' A negative maxRows selects every match and ignores startRow. Otherwise the query is
        ' capped with TOP maxRows, and a nonzero startRow also skips that many ids first.
        If maxRows >= 0 Then
            If startRow = 0 Then
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[CompanyID], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyPricingLevel], T1.[CompanyInactive], T1.[CompanyCreditDays], T1.[CompanyEntity], T1.[CompanyAddress], T1.[CompanyPostalAddress], T1.[CompanyWebsite], T1.[CompanyTel], T1.[CompanyFax], T1.[CompanyEmailAddress], T1.[CompanyCode], T1.[CompanyReferenceCode], T1.[CompanyNote], T1.[CompanyOrderNote], T1.[CompanySalesNote], T1.[CompanyStandingOrderNo], T1.[CompanyCustomText1], T1.[CompanyCustomText2], T1.[CompanyCustomText3], T1.[CompanyCustomText4], T1.[CompanyCustomText5], T1.[CompanyRebate], T1.[CompanyDiscount], T1.[CompanyStatus], T1.[HooksOnLoan], T1.[CompanyRequiresOrderNo], T1.[CompanyName], T2.[SuburbName], T2.[SuburbPostcode], T3.[StateName], T1.[CompanyPostcode], T1.[CompanyContact], T4.[CompanyTypeDesc], T5.[GroupName], T1.[CompanyEditDate], T1.[CompanyStandingOrderNoDate], T1.[SuburbID], T1.[CompanyTypeID], T1.[GroupID], T1.[StateID] FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[SuburbID] = @SuburbID ORDER BY T1.[CompanyID]"
            Else
                ' Paging works by ids: the innermost select takes the first startRow CompanyIDs of
                ' the suburb, the middle one takes the next maxRows ids not among them, and the
                ' outer query returns their full rows. For example, startRow 20 and maxRows 10
                ' return the 21st to 30th companies by CompanyID.
                scmdbuf = "SELECT T1.[CompanyID], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyPricingLevel], T1.[CompanyInactive], T1.[CompanyCreditDays], T1.[CompanyEntity], T1.[CompanyAddress], T1.[CompanyPostalAddress], T1.[CompanyWebsite], T1.[CompanyTel], T1.[CompanyFax], T1.[CompanyEmailAddress], T1.[CompanyCode], T1.[CompanyReferenceCode], T1.[CompanyNote], T1.[CompanyOrderNote], T1.[CompanySalesNote], T1.[CompanyStandingOrderNo], T1.[CompanyCustomText1], T1.[CompanyCustomText2], T1.[CompanyCustomText3], T1.[CompanyCustomText4], T1.[CompanyCustomText5], T1.[CompanyRebate], T1.[CompanyDiscount], T1.[CompanyStatus], T1.[HooksOnLoan], T1.[CompanyRequiresOrderNo], T1.[CompanyName], T2.[SuburbName], T2.[SuburbPostcode], T3.[StateName], T1.[CompanyPostcode], T1.[CompanyContact], T4.[CompanyTypeDesc], T5.[GroupName], T1.[CompanyEditDate], T1.[CompanyStandingOrderNoDate], T1.[SuburbID], T1.[CompanyTypeID], T1.[GroupID], T1.[StateID] FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[CompanyID] IN ( SELECT TOP " & maxRows.ToString & " T1.[CompanyID]  FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[SuburbID] = @SuburbID AND T1.[CompanyID] NOT IN ( SELECT TOP " & startRow.ToString
                scmdbuf &= " T1.[CompanyID]  FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[SuburbID] = @SuburbID ORDER BY T1.[CompanyID]) ORDER BY T1.[CompanyID]) ORDER BY T1.[CompanyID]"
            End If
        Else
            scmdbuf = "SELECT T1.[CompanyID], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyPricingLevel], T1.[CompanyInactive], T1.[CompanyCreditDays], T1.[CompanyEntity], T1.[CompanyAddress], T1.[CompanyPostalAddress], T1.[CompanyWebsite], T1.[CompanyTel], T1.[CompanyFax], T1.[CompanyEmailAddress], T1.[CompanyCode], T1.[CompanyReferenceCode], T1.[CompanyNote], T1.[CompanyOrderNote], T1.[CompanySalesNote], T1.[CompanyStandingOrderNo], T1.[CompanyCustomText1], T1.[CompanyCustomText2], T1.[CompanyCustomText3], T1.[CompanyCustomText4], T1.[CompanyCustomText5], T1.[CompanyRebate], T1.[CompanyDiscount], T1.[CompanyStatus], T1.[HooksOnLoan], T1.[CompanyRequiresOrderNo], T1.[CompanyName], T2.[SuburbName], T2.[SuburbPostcode], T3.[StateName], T1.[CompanyPostcode], T1.[CompanyContact], T4.[CompanyTypeDesc], T5.[GroupName], T1.[CompanyEditDate], T1.[CompanyStandingOrderNoDate], T1.[SuburbID], T1.[CompanyTypeID], T1.[GroupID], T1.[StateID] FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[SuburbID] = @SuburbID ORDER BY T1.[CompanyID] "
        End If
        cmCompanySelect5 = connCompanySelect5.GetCommand(scmdbuf, False)
        ' The parameter is added only when the command has none, so a command that already carries
        ' @SuburbID is not given a second one. Its value is then set by index 0.
        If cmCompanySelect5.IDbCommand.Parameters.Count = 0 Then
            cmCompanySelect5.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SuburbID", SqlDbType.Int))
        End If
        ' Uses whatever SuburbID rowCompany holds at call time.
        cmCompanySelect5.SetParameter(0, rowCompany("SuburbID"))
        ' RcdFound18 is cleared before loading, so an empty result leaves it at 0. ScanLoadCompany
        ' copies a row only when HasMoreRows reports one.
        CompanySelect5 = cmCompanySelect5.FetchData
        RcdFound18 = 0
        ScanLoadCompany()
    End Sub

    ''' <summary>
    ''' Follows the same paging rules and SQL shape as ScanBySuburbID, but over all companies, so
    ''' the command takes no parameter.
    ''' </summary>
    Private Sub ScanStartCompany(ByVal startRow As Integer, ByVal maxRows As Integer)
        connCompanySelect5 = dsDefault.GetReadOnlyConnection
        If maxRows >= 0 Then
            If startRow = 0 Then
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[CompanyID], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyPricingLevel], T1.[CompanyInactive], T1.[CompanyCreditDays], T1.[CompanyEntity], T1.[CompanyAddress], T1.[CompanyPostalAddress], T1.[CompanyWebsite], T1.[CompanyTel], T1.[CompanyFax], T1.[CompanyEmailAddress], T1.[CompanyCode], T1.[CompanyReferenceCode], T1.[CompanyNote], T1.[CompanyOrderNote], T1.[CompanySalesNote], T1.[CompanyStandingOrderNo], T1.[CompanyCustomText1], T1.[CompanyCustomText2], T1.[CompanyCustomText3], T1.[CompanyCustomText4], T1.[CompanyCustomText5], T1.[CompanyRebate], T1.[CompanyDiscount], T1.[CompanyStatus], T1.[HooksOnLoan], T1.[CompanyRequiresOrderNo], T1.[CompanyName], T2.[SuburbName], T2.[SuburbPostcode], T3.[StateName], T1.[CompanyPostcode], T1.[CompanyContact], T4.[CompanyTypeDesc], T5.[GroupName], T1.[CompanyEditDate], T1.[CompanyStandingOrderNoDate], T1.[SuburbID], T1.[CompanyTypeID], T1.[GroupID], T1.[StateID] FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) ORDER BY T1.[CompanyID]"
            Else
                scmdbuf = "SELECT T1.[CompanyID], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyPricingLevel], T1.[CompanyInactive], T1.[CompanyCreditDays], T1.[CompanyEntity], T1.[CompanyAddress], T1.[CompanyPostalAddress], T1.[CompanyWebsite], T1.[CompanyTel], T1.[CompanyFax], T1.[CompanyEmailAddress], T1.[CompanyCode], T1.[CompanyReferenceCode], T1.[CompanyNote], T1.[CompanyOrderNote], T1.[CompanySalesNote], T1.[CompanyStandingOrderNo], T1.[CompanyCustomText1], T1.[CompanyCustomText2], T1.[CompanyCustomText3], T1.[CompanyCustomText4], T1.[CompanyCustomText5], T1.[CompanyRebate], T1.[CompanyDiscount], T1.[CompanyStatus], T1.[HooksOnLoan], T1.[CompanyRequiresOrderNo], T1.[CompanyName], T2.[SuburbName], T2.[SuburbPostcode], T3.[StateName], T1.[CompanyPostcode], T1.[CompanyContact], T4.[CompanyTypeDesc], T5.[GroupName], T1.[CompanyEditDate], T1.[CompanyStandingOrderNoDate], T1.[SuburbID], T1.[CompanyTypeID], T1.[GroupID], T1.[StateID] FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[CompanyID] IN ( SELECT TOP " & maxRows.ToString & " T1.[CompanyID]  FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[CompanyID] NOT IN ( SELECT TOP " & startRow.ToString
                scmdbuf &= " T1.[CompanyID]  FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) ORDER BY T1.[CompanyID]) ORDER BY T1.[CompanyID]) ORDER BY T1.[CompanyID]"
            End If
        Else
            scmdbuf = "SELECT T1.[CompanyID], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyPricingLevel], T1.[CompanyInactive], T1.[CompanyCreditDays], T1.[CompanyEntity], T1.[CompanyAddress], T1.[CompanyPostalAddress], T1.[CompanyWebsite], T1.[CompanyTel], T1.[CompanyFax], T1.[CompanyEmailAddress], T1.[CompanyCode], T1.[CompanyReferenceCode], T1.[CompanyNote], T1.[CompanyOrderNote], T1.[CompanySalesNote], T1.[CompanyStandingOrderNo], T1.[CompanyCustomText1], T1.[CompanyCustomText2], T1.[CompanyCustomText3], T1.[CompanyCustomText4], T1.[CompanyCustomText5], T1.[CompanyRebate], T1.[CompanyDiscount], T1.[CompanyStatus], T1.[HooksOnLoan], T1.[CompanyRequiresOrderNo], T1.[CompanyName], T2.[SuburbName], T2.[SuburbPostcode], T3.[StateName], T1.[CompanyPostcode], T1.[CompanyContact], T4.[CompanyTypeDesc], T5.[GroupName], T1.[CompanyEditDate], T1.[CompanyStandingOrderNoDate], T1.[SuburbID], T1.[CompanyTypeID], T1.[GroupID], T1.[StateID] FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) ORDER BY T1.[CompanyID] "
        End If
        cmCompanySelect5 = connCompanySelect5.GetCommand(scmdbuf, False)
        CompanySelect5 = cmCompanySelect5.FetchData
        RcdFound18 = 0
        ScanLoadCompany()
    End Sub

    ''' <summary>
    ''' Advances the reader and stores Read's result in HasMoreRows, which ScanLoadCompany checks
    ''' before copying, so reaching the end of the result leaves RcdFound18 at 0.
    ''' </summary>
    Private Sub ScanNextCompany()
        cmCompanySelect5.HasMoreRows = CompanySelect5.Read
        RcdFound18 = 0
        ScanLoadCompany()
    End Sub

    ''' <summary>
    ''' Copies the reader's current row into rowCompany by column ordinal. Ordinals 0 to 43 follow
    ''' the column order of the SELECT lists in the scan methods, so adding or reordering a column
    ''' there means renumbering here. When no row is available, rowCompany and RcdFound18 are left
    ''' as they were.
    ''' </summary>
    Private Sub ScanLoadCompany()
        Gx_mode = StatementType.Select
        If cmCompanySelect5.HasMoreRows Then
            RcdFound18 = 1
            rowCompany("CompanyID") = dsDefault.Db.GetInt32(CompanySelect5, 0)
            rowCompany("CompanyTruckRunNo") = dsDefault.Db.GetInt32(CompanySelect5, 1)
            rowCompany("CompanyDeliveryPriority") = dsDefault.Db.GetInt32(CompanySelect5, 2)
            rowCompany("CompanyTerminalNo") = dsDefault.Db.GetInt16(CompanySelect5, 3)
            rowCompany("CompanyPricingLevel") = dsDefault.Db.GetInt16(CompanySelect5, 4)
            rowCompany("CompanyInactive") = dsDefault.Db.GetBoolean(CompanySelect5, 5)
            rowCompany("CompanyCreditDays") = dsDefault.Db.GetString(CompanySelect5, 6)
            rowCompany("CompanyEntity") = dsDefault.Db.GetString(CompanySelect5, 7)
            rowCompany("CompanyAddress") = dsDefault.Db.GetString(CompanySelect5, 8)
            rowCompany("CompanyPostalAddress") = dsDefault.Db.GetString(CompanySelect5, 9)
            rowCompany("CompanyWebsite") = dsDefault.Db.GetString(CompanySelect5, 10)
            rowCompany("CompanyTel") = dsDefault.Db.GetString(CompanySelect5, 11)
            rowCompany("CompanyFax") = dsDefault.Db.GetString(CompanySelect5, 12)
            rowCompany("CompanyEmailAddress") = dsDefault.Db.GetString(CompanySelect5, 13)
            ' CompanyCode is the only column passed through ObjectStringRightTrim before it is
            ' stored.
            rowCompany("CompanyCode") = ObjectStringRightTrim(dsDefault.Db.GetString(CompanySelect5, 14))
            rowCompany("CompanyReferenceCode") = dsDefault.Db.GetString(CompanySelect5, 15)
            rowCompany("CompanyNote") = dsDefault.Db.GetString(CompanySelect5, 16)
            rowCompany("CompanyOrderNote") = dsDefault.Db.GetString(CompanySelect5, 17)
            rowCompany("CompanySalesNote") = dsDefault.Db.GetString(CompanySelect5, 18)
            rowCompany("CompanyStandingOrderNo") = dsDefault.Db.GetString(CompanySelect5, 19)
            rowCompany("CompanyCustomText1") = dsDefault.Db.GetString(CompanySelect5, 20)
            rowCompany("CompanyCustomText2") = dsDefault.Db.GetString(CompanySelect5, 21)
            rowCompany("CompanyCustomText3") = dsDefault.Db.GetString(CompanySelect5, 22)
            rowCompany("CompanyCustomText4") = dsDefault.Db.GetString(CompanySelect5, 23)
            rowCompany("CompanyCustomText5") = dsDefault.Db.GetString(CompanySelect5, 24)
            rowCompany("CompanyRebate") = dsDefault.Db.GetDecimal(CompanySelect5, 25)
            rowCompany("CompanyDiscount") = dsDefault.Db.GetDecimal(CompanySelect5, 26)
            rowCompany("CompanyStatus") = dsDefault.Db.GetInt16(CompanySelect5, 27)
            rowCompany("HooksOnLoan") = dsDefault.Db.GetInt32(CompanySelect5, 28)
            rowCompany("CompanyRequiresOrderNo") = dsDefault.Db.GetBoolean(CompanySelect5, 29)
            rowCompany("CompanyName") = dsDefault.Db.GetString(CompanySelect5, 30)
            rowCompany("SuburbName") = dsDefault.Db.GetString(CompanySelect5, 31)
            rowCompany("SuburbPostcode") = dsDefault.Db.GetString(CompanySelect5, 32)
            rowCompany("StateName") = dsDefault.Db.GetString(CompanySelect5, 33)
            rowCompany("CompanyPostcode") = dsDefault.Db.GetString(CompanySelect5, 34)
            rowCompany("CompanyContact") = dsDefault.Db.GetString(CompanySelect5, 35)
            rowCompany("CompanyTypeDesc") = dsDefault.Db.GetString(CompanySelect5, 36)
            rowCompany("GroupName") = dsDefault.Db.GetString(CompanySelect5, 37)
            rowCompany("CompanyEditDate") = dsDefault.Db.GetDateTime(CompanySelect5, 38)
            rowCompany("CompanyStandingOrderNoDate") = dsDefault.Db.GetDateTime(CompanySelect5, 39)
            rowCompany("SuburbID") = dsDefault.Db.GetInt32(CompanySelect5, 40)
            rowCompany("CompanyTypeID") = dsDefault.Db.GetInt16(CompanySelect5, 41)
            rowCompany("GroupID") = dsDefault.Db.GetInt32(CompanySelect5, 42)
            rowCompany("StateID") = dsDefault.Db.GetInt32(CompanySelect5, 43)
            rowCompany("SuburbName") = dsDefault.Db.GetString(CompanySelect5, 31)
            rowCompany("SuburbPostcode") = dsDefault.Db.GetString(CompanySelect5, 32)
            rowCompany("StateName") = dsDefault.Db.GetString(CompanySelect5, 33)
            rowCompany("CompanyTypeDesc") = dsDefault.Db.GetString(CompanySelect5, 36)
            rowCompany("GroupName") = dsDefault.Db.GetString(CompanySelect5, 37)
        End If
    End Sub

    ''' <summary>
    ''' Closes the reader before handing its connection back to dsDefault. LoadDataCompany always
    ''' calls this, even when the scan found nothing.
    ''' </summary>
    Private Sub ScanEndCompany()
        CompanySelect5.Close()
        dsDefault.CloseConnection(connCompanySelect5)
    End Sub

    ''' <summary>
    ''' Raises CompanyUpdating so listeners see rowCompany and the current Gx_mode before the record
    ''' is saved.
    ''' </summary>
    Private Sub AfterConfirmCompany()
        OnCompanyUpdating(New CompanyEventArgs(rowCompany, Gx_mode))
    End Sub

    ''' <summary>
    ''' The new row takes the Company table's schema but is detached: it is not in the table until
    ''' AddRowCompany adds it.
    ''' </summary>
    Private Sub CreateNewRowCompany()
        rowCompany = CompanySet.Company.NewCompanyRow()
    End Sub

    ''' <summary>
    ''' Loads a page of all companies into CompanySet. A fresh row is created for the scan to fill,
    ''' then the shared load loop runs with the same maxRows, so its row cap matches the SQL cap.
    ''' </summary>
    Private Sub LoadChildCompany(ByVal startRow As Integer, ByVal maxRows As Integer)
        CreateNewRowCompany()
        ScanStartCompany(startRow, maxRows)
        LoadDataCompany(maxRows)
    End Sub

    ''' <summary>
    ''' Walks the open scan, handing each filled row to LoadRowCompany and starting a new row for
    ''' the next one. The count check caps the rows: with maxRows 10 it stops after the 10th row
    ''' even if the reader has more, with maxRows 0 the body never runs, and a negative maxRows
    ''' never equals the count, so every row is read.
    ''' </summary>
    Private Sub LoadDataCompany(ByVal maxRows As Integer)
        ' BeginLoadData turns off notifications, index maintenance and constraint checks until
        ' EndLoadData. EndLoadData checks constraints again and can throw if the loaded rows break
        ' them.
        CompanySet.Company.BeginLoadData()
        Dim nRecord As Integer = 0
        If Not (RcdFound18 = 0) Then
            ' Copies the current reader row into rowCompany again before the loop hands it on.
            ScanLoadCompany()
            Do While Not (RcdFound18 = 0 OrElse nRecord = maxRows)
                nRecord = nRecord + 1
                LoadRowCompany()
                ' After the last row, this leaves rowCompany as a fresh empty row that is not in
                ' the table.
                CreateNewRowCompany()
                ScanNextCompany()
            Loop
        End If
        ' The reader and connection are closed before EndLoadData, even when no row was found.
        ScanEndCompany()
        CompanySet.Company.EndLoadData()
    End Sub

    ''' <summary>
    ''' Filters by the SuburbID already in rowCompany. Unlike LoadChildCompany, it creates no fresh
    ''' row first, so the first loaded company overwrites that row before it is handed on.
    ''' </summary>
    Private Sub LoadBySuburbID(ByVal startRow As Integer, ByVal maxRows As Integer)
        ScanBySuburbID(startRow, maxRows)
        LoadDataCompany(maxRows)
    End Sub

    ''' <summary>
    ''' Follows the same scan-then-load pattern as LoadBySuburbID, with ScanByCompanyTypeID choosing
    ''' the query.
    ''' </summary>
    Private Sub LoadByCompanyTypeID(ByVal startRow As Integer, ByVal maxRows As Integer)
        ScanByCompanyTypeID(startRow, maxRows)
        LoadDataCompany(maxRows)
    End Sub

    ''' <summary>
    ''' Follows the same scan-then-load pattern, with ScanByGroupID choosing the query.
    ''' </summary>
    Private Sub LoadByGroupID(ByVal startRow As Integer, ByVal maxRows As Integer)
        ScanByGroupID(startRow, maxRows)
        LoadDataCompany(maxRows)
    End Sub

    ''' <summary>
    ''' Follows the same scan-then-load pattern, with ScanByStateID choosing the query.
    ''' </summary>
    Private Sub LoadByStateID(ByVal startRow As Integer, ByVal maxRows As Integer)
        ScanByStateID(startRow, maxRows)
        LoadDataCompany(maxRows)
    End Sub

    ''' <summary>
    ''' Adds rowCompany to the Company table. A DataRow can belong to a table only once, so a new
    ''' row must be created before the next add.
    ''' </summary>
    Private Sub AddRowCompany()
        CompanySet.Company.AddCompanyRow(rowCompany)
    End Sub

    ''' <summary>
    ''' RaiseEvent does nothing when no handler is attached, so without listeners this call has no
    ''' effect.
    ''' </summary>
    Private Sub OnCompanyUpdated(ByVal e As CompanyEventArgs)
        RaiseEvent CompanyUpdated(Me, e)
    End Sub

    ''' <summary>
    ''' As with CompanyUpdated, this call has no effect when nothing listens.
    ''' </summary>
    Private Sub OnCompanyUpdating(ByVal e As CompanyEventArgs)
        RaiseEvent CompanyUpdating(Me, e)
    End Sub

#End Region

#Region " IDataAdapter "
    ''' <summary>
    ''' Disposes the DataStore that every scan draws its connections from, so no scan or load may
    ''' run after this.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub
#End Region

End Class
