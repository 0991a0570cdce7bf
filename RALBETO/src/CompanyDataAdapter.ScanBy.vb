Imports System.Data.SqlClient
Imports Deklarit.Data

Partial Public Class CompanyDataAdapter
   Inherits System.MarshalByRefObject
Implements System.Data.IDataAdapter, RALBETO.ICompanyDataAdapter


   ''' <summary>
   ''' Loads companies in the state given by rowCompany("StateID"), ordered by CompanyID. A
   ''' negative maxRows returns every match and ignores startRow; otherwise the first startRow
   ''' matches are skipped and at most maxRows are returned. Suburb and State are inner joins, so a
   ''' company whose suburb or state row is missing never appears. CompanyType and Group are left
   ''' joins, so those names come back null when there is no match.
   ''' </summary>
   Private Sub ScanByStateID(ByVal startRow As Integer, ByVal maxRows As Integer)
       ' The connection is fetched again on every call and replaces the one stored by any earlier
       ' scan.
       connCompanySelect5 = dsDefault.GetReadOnlyConnection()
       ' A maxRows of zero still takes this paged branch. With startRow 0 that gives TOP 0, so no
       ' rows come back.
       If maxRows >= 0 Then
           ' With nothing to skip, a plain TOP over the filtered, CompanyID-ordered set gives the
           ' first page.
           If startRow = 0 Then
               ' Build the SQL.
               scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[CompanyID], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyPricingLevel], T1.[CompanyInactive], T1.[CompanyCreditDays], T1.[CompanyEntity], T1.[CompanyAddress], T1.[CompanyPostalAddress], T1.[CompanyWebsite], T1.[CompanyTel], T1.[CompanyFax], T1.[CompanyEmailAddress], T1.[CompanyCode], T1.[CompanyReferenceCode], T1.[CompanyNote], T1.[CompanyOrderNote], T1.[CompanySalesNote], T1.[CompanyStandingOrderNo], T1.[CompanyCustomText1], T1.[CompanyCustomText2], T1.[CompanyCustomText3], T1.[CompanyCustomText4], T1.[CompanyCustomText5], T1.[CompanyRebate], T1.[CompanyDiscount], T1.[CompanyStatus], T1.[HooksOnLoan], T1.[CompanyRequiresOrderNo], T1.[CompanyName], T2.[SuburbName], T2.[SuburbPostcode], T3.[StateName], T1.[CompanyPostcode], T1.[CompanyContact], T4.[CompanyTypeDesc], T5.[GroupName], T1.[CompanyEditDate], T1.[CompanyStandingOrderNoDate], T1.[SuburbID], T1.[CompanyTypeID], T1.[GroupID], T1.[StateID] FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[StateID] = @StateID ORDER BY T1.[CompanyID]"
           Else
               ' Paging works in three nested layers. The innermost query takes the first
               ' startRow matching IDs, the middle one takes the next maxRows IDs not among them,
               ' and the outer one fetches full columns for those IDs. For example, startRow 20
               ' and maxRows 10 skip the first 20 companies of the state and return the 21st to
               ' 30th by CompanyID. A startRow past the last match leaves nothing for the middle
               ' layer and returns no rows.
               scmdbuf = "SELECT T1.[CompanyID], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyPricingLevel], T1.[CompanyInactive], T1.[CompanyCreditDays], T1.[CompanyEntity], T1.[CompanyAddress], T1.[CompanyPostalAddress], T1.[CompanyWebsite], T1.[CompanyTel], T1.[CompanyFax], T1.[CompanyEmailAddress], T1.[CompanyCode], T1.[CompanyReferenceCode], T1.[CompanyNote], T1.[CompanyOrderNote], T1.[CompanySalesNote], T1.[CompanyStandingOrderNo], T1.[CompanyCustomText1], T1.[CompanyCustomText2], T1.[CompanyCustomText3], T1.[CompanyCustomText4], T1.[CompanyCustomText5], T1.[CompanyRebate], T1.[CompanyDiscount], T1.[CompanyStatus], T1.[HooksOnLoan], T1.[CompanyRequiresOrderNo], T1.[CompanyName], T2.[SuburbName], T2.[SuburbPostcode], T3.[StateName], T1.[CompanyPostcode], T1.[CompanyContact], T4.[CompanyTypeDesc], T5.[GroupName], T1.[CompanyEditDate], T1.[CompanyStandingOrderNoDate], T1.[SuburbID], T1.[CompanyTypeID], T1.[GroupID], T1.[StateID] FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[CompanyID] IN ( SELECT TOP " & _
                   maxRows.ToString() & " T1.[CompanyID]  FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[StateID] = @StateID AND T1.[CompanyID] NOT IN ( SELECT TOP " & startRow.ToString()
               ' Each layer repeats the same joins, filter and ORDER BY T1.[CompanyID]. If they
               ' drifted apart, the skipped IDs and the taken IDs would come from different
               ' ordered sets, and pages could overlap or leave gaps. Only the two integers are
               ' spliced into the text; the state value goes through @StateID.
               scmdbuf = scmdbuf & " T1.[CompanyID]  FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[StateID] = @StateID ORDER BY T1.[CompanyID]) ORDER BY T1.[CompanyID]) ORDER BY T1.[CompanyID]"
           End If
       Else
           ' The unpaged query runs when maxRows is negative, and startRow has no effect here. It
           ' keeps the same joins and ordering as the paged forms, so a full load lists companies
           ' in the same order that the pages walk through.
           scmdbuf = "SELECT T1.[CompanyID], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyPricingLevel], T1.[CompanyInactive], T1.[CompanyCreditDays], T1.[CompanyEntity], T1.[CompanyAddress], T1.[CompanyPostalAddress], T1.[CompanyWebsite], T1.[CompanyTel], T1.[CompanyFax], T1.[CompanyEmailAddress], T1.[CompanyCode], T1.[CompanyReferenceCode], T1.[CompanyNote], T1.[CompanyOrderNote], T1.[CompanySalesNote], T1.[CompanyStandingOrderNo], T1.[CompanyCustomText1], T1.[CompanyCustomText2], T1.[CompanyCustomText3], T1.[CompanyCustomText4], T1.[CompanyCustomText5], T1.[CompanyRebate], T1.[CompanyDiscount], T1.[CompanyStatus], T1.[HooksOnLoan], T1.[CompanyRequiresOrderNo], T1.[CompanyName], T2.[SuburbName], T2.[SuburbPostcode], T3.[StateName], T1.[CompanyPostcode], T1.[CompanyContact], T4.[CompanyTypeDesc], T5.[GroupName], T1.[CompanyEditDate], T1.[CompanyStandingOrderNoDate], T1.[SuburbID], T1.[CompanyTypeID], T1.[GroupID], T1.[StateID] FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[StateID] = @StateID ORDER BY T1.[CompanyID] "
       End If

       ' Initialize the ReadOnlyCommand Object
       cmCompanySelect5 = connCompanySelect5.GetCommand(scmdbuf, false)

       ' The parameter is added only when the command has none. A command that already carries
       ' one keeps it and just receives a new value below.
       If cmCompanySelect5.IDbCommand.Parameters.Count = 0 Then
           ' StateID is sent as Int. The name has to match the @StateID placeholder used in every
           ' query text above.
           cmCompanySelect5.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@StateID", System.Data.SqlDbType.Int))
       End If
       ' SetParameter addresses the parameter by position, so @StateID must stay the only
       ' parameter, at index 0. The placeholder can appear in up to three layers of the query,
       ' yet all of them take this single value.
       cmCompanySelect5.SetParameter(0,rowCompany("StateID"))

       ' Fetch data
       CompanySelect5 = cmCompanySelect5.FetchData()

       '-- Initialize row count
       RcdFound18 = 0

       ' Load the DataReader
       ScanLoadCompany()
   End Sub

   ''' <summary>
   ''' Follows the same contract as ScanByStateID but filters on rowCompany("GroupID"). The filter
   ''' is on T1.GroupID, so a company with no group never matches even though Group is a left join.
   ''' The inner joins still drop any company whose suburb or state row is missing.
   ''' </summary>
   Private Sub ScanByGroupID(ByVal startRow As Integer, ByVal maxRows As Integer)
       ' As in the other scans, this replaces the shared connection field that ScanLoadCompany
       ' relies on.
       connCompanySelect5 = dsDefault.GetReadOnlyConnection()
       ' A negative maxRows selects the unpaged query below. Zero or more selects one of the
       ' paged forms.
       If maxRows >= 0 Then
           ' The first page needs no exclusion subquery, only TOP maxRows.
           If startRow = 0 Then
               ' Build the SQL.
               scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[CompanyID], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyPricingLevel], T1.[CompanyInactive], T1.[CompanyCreditDays], T1.[CompanyEntity], T1.[CompanyAddress], T1.[CompanyPostalAddress], T1.[CompanyWebsite], T1.[CompanyTel], T1.[CompanyFax], T1.[CompanyEmailAddress], T1.[CompanyCode], T1.[CompanyReferenceCode], T1.[CompanyNote], T1.[CompanyOrderNote], T1.[CompanySalesNote], T1.[CompanyStandingOrderNo], T1.[CompanyCustomText1], T1.[CompanyCustomText2], T1.[CompanyCustomText3], T1.[CompanyCustomText4], T1.[CompanyCustomText5], T1.[CompanyRebate], T1.[CompanyDiscount], T1.[CompanyStatus], T1.[HooksOnLoan], T1.[CompanyRequiresOrderNo], T1.[CompanyName], T2.[SuburbName], T2.[SuburbPostcode], T3.[StateName], T1.[CompanyPostcode], T1.[CompanyContact], T4.[CompanyTypeDesc], T5.[GroupName], T1.[CompanyEditDate], T1.[CompanyStandingOrderNoDate], T1.[SuburbID], T1.[CompanyTypeID], T1.[GroupID], T1.[StateID] FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[GroupID] = @GroupID ORDER BY T1.[CompanyID]"
           Else
               ' This uses the same three-layer paging as the state scan, keyed on the group
               ' filter. For example, startRow 5 and maxRows 5 skip the group's five lowest
               ' CompanyIDs and return the sixth to tenth.
               scmdbuf = "SELECT T1.[CompanyID], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyPricingLevel], T1.[CompanyInactive], T1.[CompanyCreditDays], T1.[CompanyEntity], T1.[CompanyAddress], T1.[CompanyPostalAddress], T1.[CompanyWebsite], T1.[CompanyTel], T1.[CompanyFax], T1.[CompanyEmailAddress], T1.[CompanyCode], T1.[CompanyReferenceCode], T1.[CompanyNote], T1.[CompanyOrderNote], T1.[CompanySalesNote], T1.[CompanyStandingOrderNo], T1.[CompanyCustomText1], T1.[CompanyCustomText2], T1.[CompanyCustomText3], T1.[CompanyCustomText4], T1.[CompanyCustomText5], T1.[CompanyRebate], T1.[CompanyDiscount], T1.[CompanyStatus], T1.[HooksOnLoan], T1.[CompanyRequiresOrderNo], T1.[CompanyName], T2.[SuburbName], T2.[SuburbPostcode], T3.[StateName], T1.[CompanyPostcode], T1.[CompanyContact], T4.[CompanyTypeDesc], T5.[GroupName], T1.[CompanyEditDate], T1.[CompanyStandingOrderNoDate], T1.[SuburbID], T1.[CompanyTypeID], T1.[GroupID], T1.[StateID] FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[CompanyID] IN ( SELECT TOP " & _
                   maxRows.ToString() & " T1.[CompanyID]  FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[GroupID] = @GroupID AND T1.[CompanyID] NOT IN ( SELECT TOP " & startRow.ToString()
               ' The closing text ends the NOT IN subquery, the IN subquery and then the outer
               ' query, each with its own ORDER BY T1.[CompanyID]. The inner orderings decide
               ' which IDs TOP picks, so removing them would make page contents depend on the
               ' database's scan order.
               scmdbuf = scmdbuf & " T1.[CompanyID]  FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[GroupID] = @GroupID ORDER BY T1.[CompanyID]) ORDER BY T1.[CompanyID]) ORDER BY T1.[CompanyID]"
           End If
       Else
           ' The unpaged path is taken for a negative maxRows and returns every company in the
           ' group.
           scmdbuf = "SELECT T1.[CompanyID], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyPricingLevel], T1.[CompanyInactive], T1.[CompanyCreditDays], T1.[CompanyEntity], T1.[CompanyAddress], T1.[CompanyPostalAddress], T1.[CompanyWebsite], T1.[CompanyTel], T1.[CompanyFax], T1.[CompanyEmailAddress], T1.[CompanyCode], T1.[CompanyReferenceCode], T1.[CompanyNote], T1.[CompanyOrderNote], T1.[CompanySalesNote], T1.[CompanyStandingOrderNo], T1.[CompanyCustomText1], T1.[CompanyCustomText2], T1.[CompanyCustomText3], T1.[CompanyCustomText4], T1.[CompanyCustomText5], T1.[CompanyRebate], T1.[CompanyDiscount], T1.[CompanyStatus], T1.[HooksOnLoan], T1.[CompanyRequiresOrderNo], T1.[CompanyName], T2.[SuburbName], T2.[SuburbPostcode], T3.[StateName], T1.[CompanyPostcode], T1.[CompanyContact], T4.[CompanyTypeDesc], T5.[GroupName], T1.[CompanyEditDate], T1.[CompanyStandingOrderNoDate], T1.[SuburbID], T1.[CompanyTypeID], T1.[GroupID], T1.[StateID] FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[GroupID] = @GroupID ORDER BY T1.[CompanyID] "
       End If

       ' Initialize the ReadOnlyCommand Object
       cmCompanySelect5 = connCompanySelect5.GetCommand(scmdbuf, false)

       ' Like the state scan, the parameter is added only when the command has none yet.
       If cmCompanySelect5.IDbCommand.Parameters.Count = 0 Then
           ' GroupID is sent as Int under the name @GroupID, matching the placeholder in the
           ' texts above.
           cmCompanySelect5.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@GroupID", System.Data.SqlDbType.Int))
       End If
       ' The value goes into position 0, the only parameter this command uses.
       cmCompanySelect5.SetParameter(0,rowCompany("GroupID"))

       ' Fetch data
       CompanySelect5 = cmCompanySelect5.FetchData()

       '-- Initialize row count
       RcdFound18 = 0

       ' Load the DataReader
       ScanLoadCompany()
   End Sub

   ''' <summary>
   ''' Follows the same contract as the other two scans but filters on rowCompany("CompanyTypeID").
   ''' Companies without a type never match, because the filter is on T1.CompanyTypeID. The inner
   ''' joins to Suburb and State still drop companies that lack those rows.
   ''' </summary>
   Private Sub ScanByCompanyTypeID(ByVal startRow As Integer, ByVal maxRows As Integer)
       ' Replaces the shared connection, so a scan started earlier on this instance no longer
       ' owns the stored connection.
       connCompanySelect5 = dsDefault.GetReadOnlyConnection()
       ' A negative maxRows means no paging, and startRow is then ignored.
       If maxRows >= 0 Then
           ' A startRow of 0 skips nothing, so a single TOP query is enough.
           If startRow = 0 Then
               ' Build the SQL.
               scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[CompanyID], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyPricingLevel], T1.[CompanyInactive], T1.[CompanyCreditDays], T1.[CompanyEntity], T1.[CompanyAddress], T1.[CompanyPostalAddress], T1.[CompanyWebsite], T1.[CompanyTel], T1.[CompanyFax], T1.[CompanyEmailAddress], T1.[CompanyCode], T1.[CompanyReferenceCode], T1.[CompanyNote], T1.[CompanyOrderNote], T1.[CompanySalesNote], T1.[CompanyStandingOrderNo], T1.[CompanyCustomText1], T1.[CompanyCustomText2], T1.[CompanyCustomText3], T1.[CompanyCustomText4], T1.[CompanyCustomText5], T1.[CompanyRebate], T1.[CompanyDiscount], T1.[CompanyStatus], T1.[HooksOnLoan], T1.[CompanyRequiresOrderNo], T1.[CompanyName], T2.[SuburbName], T2.[SuburbPostcode], T3.[StateName], T1.[CompanyPostcode], T1.[CompanyContact], T4.[CompanyTypeDesc], T5.[GroupName], T1.[CompanyEditDate], T1.[CompanyStandingOrderNoDate], T1.[SuburbID], T1.[CompanyTypeID], T1.[GroupID], T1.[StateID] FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[CompanyTypeID] = @CompanyTypeID ORDER BY T1.[CompanyID]"
           Else
               ' The nested IN / NOT IN paging is the same as in the state scan. For example,
               ' startRow 40 and maxRows 20 return the 41st to 60th companies of that type by
               ' CompanyID.
               scmdbuf = "SELECT T1.[CompanyID], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyPricingLevel], T1.[CompanyInactive], T1.[CompanyCreditDays], T1.[CompanyEntity], T1.[CompanyAddress], T1.[CompanyPostalAddress], T1.[CompanyWebsite], T1.[CompanyTel], T1.[CompanyFax], T1.[CompanyEmailAddress], T1.[CompanyCode], T1.[CompanyReferenceCode], T1.[CompanyNote], T1.[CompanyOrderNote], T1.[CompanySalesNote], T1.[CompanyStandingOrderNo], T1.[CompanyCustomText1], T1.[CompanyCustomText2], T1.[CompanyCustomText3], T1.[CompanyCustomText4], T1.[CompanyCustomText5], T1.[CompanyRebate], T1.[CompanyDiscount], T1.[CompanyStatus], T1.[HooksOnLoan], T1.[CompanyRequiresOrderNo], T1.[CompanyName], T2.[SuburbName], T2.[SuburbPostcode], T3.[StateName], T1.[CompanyPostcode], T1.[CompanyContact], T4.[CompanyTypeDesc], T5.[GroupName], T1.[CompanyEditDate], T1.[CompanyStandingOrderNoDate], T1.[SuburbID], T1.[CompanyTypeID], T1.[GroupID], T1.[StateID] FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[CompanyID] IN ( SELECT TOP " & _
                   maxRows.ToString() & " T1.[CompanyID]  FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[CompanyTypeID] = @CompanyTypeID AND T1.[CompanyID] NOT IN ( SELECT TOP " & startRow.ToString()
               ' The three closing ORDER BY clauses keep the skipped set, the taken set and the
               ' final output all in CompanyID order.
               scmdbuf = scmdbuf & " T1.[CompanyID]  FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[CompanyTypeID] = @CompanyTypeID ORDER BY T1.[CompanyID]) ORDER BY T1.[CompanyID]) ORDER BY T1.[CompanyID]"
           End If
       Else
           ' The full, unpaged result for the company type is ordered by CompanyID.
           scmdbuf = "SELECT T1.[CompanyID], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyTerminalNo], T1.[CompanyPricingLevel], T1.[CompanyInactive], T1.[CompanyCreditDays], T1.[CompanyEntity], T1.[CompanyAddress], T1.[CompanyPostalAddress], T1.[CompanyWebsite], T1.[CompanyTel], T1.[CompanyFax], T1.[CompanyEmailAddress], T1.[CompanyCode], T1.[CompanyReferenceCode], T1.[CompanyNote], T1.[CompanyOrderNote], T1.[CompanySalesNote], T1.[CompanyStandingOrderNo], T1.[CompanyCustomText1], T1.[CompanyCustomText2], T1.[CompanyCustomText3], T1.[CompanyCustomText4], T1.[CompanyCustomText5], T1.[CompanyRebate], T1.[CompanyDiscount], T1.[CompanyStatus], T1.[HooksOnLoan], T1.[CompanyRequiresOrderNo], T1.[CompanyName], T2.[SuburbName], T2.[SuburbPostcode], T3.[StateName], T1.[CompanyPostcode], T1.[CompanyContact], T4.[CompanyTypeDesc], T5.[GroupName], T1.[CompanyEditDate], T1.[CompanyStandingOrderNoDate], T1.[SuburbID], T1.[CompanyTypeID], T1.[GroupID], T1.[StateID] FROM (((([Company] T1 (NOLOCK) INNER JOIN [Suburb] T2 (NOLOCK) ON T2.[SuburbID] = T1.[SuburbID]) INNER JOIN [State] T3 (NOLOCK) ON T3.[StateID] = T1.[StateID]) LEFT JOIN [CompanyType] T4 (NOLOCK) ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [Group] T5 (NOLOCK) ON T5.[GroupID] = T1.[GroupID]) WHERE T1.[CompanyTypeID] = @CompanyTypeID ORDER BY T1.[CompanyID] "
       End If

       ' Initialize the ReadOnlyCommand Object
       cmCompanySelect5 = connCompanySelect5.GetCommand(scmdbuf, false)

       ' The parameter is added only on a command that has none, as in the other scans.
       If cmCompanySelect5.IDbCommand.Parameters.Count = 0 Then
           ' This parameter is typed SmallInt, unlike the Int used for StateID and GroupID. Its
           ' name must match @CompanyTypeID in the query texts.
           cmCompanySelect5.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyTypeID", System.Data.SqlDbType.SmallInt))
       End If
       ' The value is set by position 0, which is valid because @CompanyTypeID is the only
       ' parameter on this command.
       cmCompanySelect5.SetParameter(0,rowCompany("CompanyTypeID"))

       ' Fetch data
       CompanySelect5 = cmCompanySelect5.FetchData()

       '-- Initialize row count
       RcdFound18 = 0

       ' Load the DataReader
       ScanLoadCompany()
   End Sub
End Class
