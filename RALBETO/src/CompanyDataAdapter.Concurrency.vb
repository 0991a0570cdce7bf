Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports Microsoft.VisualBasic
Imports Deklarit.Utils
Imports Deklarit.Data
Imports System.Data.SqlClient

Partial Public Class CompanyDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter
    Implements ICompanyDataAdapter

    ''' <summary>
    ''' Each ...Original field holds the value a column is expected to still have;
    ''' CheckOptimisticConcurrencyCompany compares it with the column at the same ordinal. The
    ''' numeric, Boolean and decimal ones are compared by calling Equals on the field, so they must
    ''' be set before the check runs.
    ''' </summary>
    Private m__CompanyTruckRunNoOriginal As Global.System.Object
    Private m__CompanyDeliveryPriorityOriginal As Global.System.Object
    Private m__CompanyTerminalNoOriginal As Global.System.Object
    Private m__CompanyPricingLevelOriginal As Global.System.Object
    Private m__CompanyInactiveOriginal As Global.System.Object
    Private m__CompanyCreditDaysOriginal As Global.System.Object
    Private m__CompanyEntityOriginal As Global.System.Object
    Private m__CompanyAddressOriginal As Global.System.Object
    Private m__CompanyPostalAddressOriginal As Global.System.Object
    Private m__CompanyWebsiteOriginal As Global.System.Object
    Private m__CompanyTelOriginal As Global.System.Object
    Private m__CompanyFaxOriginal As Global.System.Object
    Private m__CompanyEmailAddressOriginal As Global.System.Object
    Private m__CompanyCodeOriginal As Global.System.Object
    Private m__CompanyReferenceCodeOriginal As Global.System.Object
    Private m__CompanyNoteOriginal As Global.System.Object
    Private m__CompanyOrderNoteOriginal As Global.System.Object
    Private m__CompanySalesNoteOriginal As Global.System.Object
    Private m__CompanyStandingOrderNoOriginal As Global.System.Object
    Private m__CompanyCustomText1Original As Global.System.Object
    Private m__CompanyCustomText2Original As Global.System.Object
    Private m__CompanyCustomText3Original As Global.System.Object
    Private m__CompanyCustomText4Original As Global.System.Object
    Private m__CompanyCustomText5Original As Global.System.Object
    Private m__CompanyRebateOriginal As Global.System.Object
    Private m__CompanyDiscountOriginal As Global.System.Object
    Private m__CompanyStatusOriginal As Global.System.Object
    Private m__HooksOnLoanOriginal As Global.System.Object
    Private m__CompanyRequiresOrderNoOriginal As Global.System.Object
    Private m__CompanyNameOriginal As Global.System.Object
    Private m__CompanyPostcodeOriginal As Global.System.Object
    Private m__CompanyContactOriginal As Global.System.Object
    Private m__CompanyEditDateOriginal As Global.System.Object
    Private m__CompanyStandingOrderNoDateOriginal As Global.System.Object
    Private m__SuburbIDOriginal As Global.System.Object
    Private m__CompanyTypeIDOriginal As Global.System.Object
    Private m__GroupIDOriginal As Global.System.Object
    Private m__StateIDOriginal As Global.System.Object

    ''' <summary>
    ''' Looks up the company whose key is in rowCompany("CompanyID") and copies all 39 columns into
    ''' that row, then runs LoadCompany under Select mode. It reports its result only through
    ''' RcdFound18 and always returns the connection it borrowed.
    ''' </summary>
    Private Sub GetByPrimaryKey()

        Dim command As Deklarit.Data.ReadOnlyCommand
        Dim dr As System.Data.IDataReader = Nothing
        Dim cn As Deklarit.Data.ReadOnlyConnection

        ' Parameters accepted: One input parameter (@CompanyID),
        ' Return columns: 39 columns

        cn = dsDefault.GetReadOnlyConnection()
        Try

        ' NOLOCK makes the read take no shared locks, so it does not wait for rows other
        ' transactions have locked; the False argument is passed as the surrounding comment
        ' describes for a read-only command.
        command = _
            cn.GetCommand( _
                                    "SELECT [CompanyID], [CompanyTruckRunNo], [CompanyDeliveryPriority], [CompanyTerminalNo], [CompanyPricingLevel], [CompanyInactive]," & _
                                " [CompanyCreditDays], [CompanyEntity], [CompanyAddress], [CompanyPostalAddress], [CompanyWebsite], [CompanyTel]," & _
                                " [CompanyFax], [CompanyEmailAddress], [CompanyCode], [CompanyReferenceCode], [CompanyNote], [CompanyOrderNote]," & _
                                " [CompanySalesNote], [CompanyStandingOrderNo], [CompanyCustomText1], [CompanyCustomText2], [CompanyCustomText3]," & _
                                " [CompanyCustomText4], [CompanyCustomText5], [CompanyRebate], [CompanyDiscount], [CompanyStatus], [HooksOnLoan]," & _
                                " [CompanyRequiresOrderNo], [CompanyName], [CompanyPostcode], [CompanyContact], [CompanyEditDate], [CompanyStandingOrderNoDate]," & _
                                " [SuburbID], [CompanyTypeID], [GroupID], [StateID] FROM [Company] (NOLOCK) WHERE " & _
                                    "[CompanyID] = @CompanyID ", False)


        ' The parameter is added only when the returned command has none yet, so a command that
        ' already carries @CompanyID does not get it twice.
        If (command.IDbCommand.Parameters.Count = 0) Then
            command.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyID", SqlDbType.Int))
        End If

        ' Parameter index 0 is the only parameter, @CompanyID, matching the WHERE clause.
        command.SetParameter(0, rowCompany("CompanyID"))

        ' make it read only so we can have multiple ActiveReader's per connection if necessary
        dr = command.FetchData()

        ' Only the first row is read; the key lookup matches at most one company, and on no match
        ' the row is left as it was.
        If command.HasMoreRows Then
            RcdFound18 = 1
            ' Each ordinal here follows the column order in the SELECT; adding or moving a column
            ' means renumbering every index below and in CheckOptimisticConcurrencyCompany.
            rowCompany("CompanyID") = dsDefault.Db.GetInt32(dr, 0)
            rowCompany("CompanyTruckRunNo") = dsDefault.Db.GetInt32(dr, 1)
            rowCompany("CompanyDeliveryPriority") = dsDefault.Db.GetInt32(dr, 2)
            rowCompany("CompanyTerminalNo") = dsDefault.Db.GetInt16(dr, 3)
            rowCompany("CompanyPricingLevel") = dsDefault.Db.GetInt16(dr, 4)
            rowCompany("CompanyInactive") = dsDefault.Db.GetBoolean(dr, 5)
            rowCompany("CompanyCreditDays") = dsDefault.Db.GetString(dr, 6)
            rowCompany("CompanyEntity") = dsDefault.Db.GetString(dr, 7)
            rowCompany("CompanyAddress") = dsDefault.Db.GetString(dr, 8)
            rowCompany("CompanyPostalAddress") = dsDefault.Db.GetString(dr, 9)
            rowCompany("CompanyWebsite") = dsDefault.Db.GetString(dr, 10)
            rowCompany("CompanyTel") = dsDefault.Db.GetString(dr, 11)
            rowCompany("CompanyFax") = dsDefault.Db.GetString(dr, 12)
            rowCompany("CompanyEmailAddress") = dsDefault.Db.GetString(dr, 13)
            ' CompanyCode alone has trailing spaces trimmed; the concurrency check trims the same
            ' column, so a loaded value and the stored one compare equal.
            rowCompany("CompanyCode") = StringUtil.ObjectStringRightTrim(dsDefault.Db.GetString(dr, 14))
            rowCompany("CompanyReferenceCode") = dsDefault.Db.GetString(dr, 15)
            rowCompany("CompanyNote") = dsDefault.Db.GetString(dr, 16)
            rowCompany("CompanyOrderNote") = dsDefault.Db.GetString(dr, 17)
            rowCompany("CompanySalesNote") = dsDefault.Db.GetString(dr, 18)
            rowCompany("CompanyStandingOrderNo") = dsDefault.Db.GetString(dr, 19)
            rowCompany("CompanyCustomText1") = dsDefault.Db.GetString(dr, 20)
            rowCompany("CompanyCustomText2") = dsDefault.Db.GetString(dr, 21)
            rowCompany("CompanyCustomText3") = dsDefault.Db.GetString(dr, 22)
            rowCompany("CompanyCustomText4") = dsDefault.Db.GetString(dr, 23)
            rowCompany("CompanyCustomText5") = dsDefault.Db.GetString(dr, 24)
            rowCompany("CompanyRebate") = dsDefault.Db.GetDecimal(dr, 25)
            rowCompany("CompanyDiscount") = dsDefault.Db.GetDecimal(dr, 26)
            rowCompany("CompanyStatus") = dsDefault.Db.GetInt16(dr, 27)
            rowCompany("HooksOnLoan") = dsDefault.Db.GetInt32(dr, 28)
            rowCompany("CompanyRequiresOrderNo") = dsDefault.Db.GetBoolean(dr, 29)
            rowCompany("CompanyName") = dsDefault.Db.GetString(dr, 30)
            rowCompany("CompanyPostcode") = dsDefault.Db.GetString(dr, 31)
            rowCompany("CompanyContact") = dsDefault.Db.GetString(dr, 32)
            rowCompany("CompanyEditDate") = dsDefault.Db.GetDateTime(dr, 33)
            rowCompany("CompanyStandingOrderNoDate") = dsDefault.Db.GetDateTime(dr, 34)
            rowCompany("SuburbID") = dsDefault.Db.GetInt32(dr, 35)
            rowCompany("CompanyTypeID") = dsDefault.Db.GetInt16(dr, 36)
            rowCompany("GroupID") = dsDefault.Db.GetInt32(dr, 37)
            rowCompany("StateID") = dsDefault.Db.GetInt32(dr, 38)
            ' The mode is switched to Select only around LoadCompany and restored right after, so
            ' the caller's Insert or Update mode survives the reload.
            sMode18 = Gx_mode
            Gx_mode = StatementType.Select
            Me.LoadCompany()
            Gx_mode = sMode18
        Else
            ' Not found: rowCompany keeps whatever values it had, and LoadCompany is not called.
            RcdFound18 = 0
        End If
        Finally
            ' The reader is closed before the connection is handed back to the data store.
            If dr IsNot Nothing Then dr.Close()
            dsDefault.CloseConnection(cn)
        End Try

    End Sub

    ''' <summary>
    ''' Before a save, re-reads the company under an update lock and compares each column with its
    ''' ...Original field. It throws CompanyDataLockedException when the row is locked by someone
    ''' else, and CompanyDataChangedException when the row is gone or any column differs. Otherwise
    ''' it returns with the lock still held.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencyCompany()

        Dim command As Deklarit.Data.ReadWriteCommand
        Dim dr As System.Data.IDataReader
        ' An insert has no stored row to compare against, so the whole check is skipped.
        If Not (Gx_mode = StatementType.Insert) Then
            ' UPDLOCK keeps an update lock on the row until the transaction ends, so no other
            ' writer can change it between this check and the save.
            command = _
                connDefault.GetCommand( _
                    "SELECT [CompanyID], [CompanyTruckRunNo], [CompanyDeliveryPriority], [CompanyTerminalNo], [CompanyPricingLevel], [CompanyInactive]," & _
                    " [CompanyCreditDays], [CompanyEntity], [CompanyAddress], [CompanyPostalAddress], [CompanyWebsite], [CompanyTel]," & _
                    " [CompanyFax], [CompanyEmailAddress], [CompanyCode], [CompanyReferenceCode], [CompanyNote], [CompanyOrderNote]," & _
                    " [CompanySalesNote], [CompanyStandingOrderNo], [CompanyCustomText1], [CompanyCustomText2], [CompanyCustomText3]," & _
                    " [CompanyCustomText4], [CompanyCustomText5], [CompanyRebate], [CompanyDiscount], [CompanyStatus], [HooksOnLoan]," & _
                    " [CompanyRequiresOrderNo], [CompanyName], [CompanyPostcode], [CompanyContact], [CompanyEditDate], [CompanyStandingOrderNoDate]," & _
                    " [SuburbID], [CompanyTypeID], [GroupID], [StateID] FROM [Company] (UPDLOCK) WHERE " & _
                     "[CompanyID] = @CompanyID ", False)
            If (command.IDbCommand.Parameters.Count = 0) Then
                command.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyID", SqlDbType.Int))
            End If
            command.SetParameter(0, rowCompany("CompanyID"))
            ' do NOT make it read only so that we can get an exclusive lock during the transaction
            dr = command.FetchData()
            ' The helper reports the row as locked by another transaction; the reader is closed
            ' and the message is built from the "lock" resource with "Company" as its argument.
            If command.Locked Then
                dr.Close()
                Throw New CompanyDataLockedException( _
                String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("lock"), _
                            New Object() {"Company"}))
            End If
            ' Reset so a True left over from an earlier call cannot raise a false conflict.
            _Condition = False
            ' A missing row counts as a change, so a deleted company ends in
            ' CompanyDataChangedException, not a not-found result. If HasMoreRows is False, OrElse
            ' stops before any column is read from the empty reader.
            If Not command.HasMoreRows OrElse _
               Not m__CompanyTruckRunNoOriginal.Equals(dsDefault.Db.GetInt32(dr, 1)) OrElse _
               Not m__CompanyDeliveryPriorityOriginal.Equals(dsDefault.Db.GetInt32(dr, 2)) OrElse _
               Not m__CompanyTerminalNoOriginal.Equals(dsDefault.Db.GetInt16(dr, 3)) OrElse _
               Not m__CompanyPricingLevelOriginal.Equals(dsDefault.Db.GetInt16(dr, 4)) OrElse _
               Not m__CompanyInactiveOriginal.Equals(dsDefault.Db.GetBoolean(dr, 5)) Then
                _Condition = True
            End If

            ' The checks are split into blocks of about five; each block starts with _Condition so
            ' that, for example, a changed CompanyTruckRunNo skips every later comparison and
            ' falls straight through to the throw.
            If _Condition OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyCreditDaysOriginal, dsDefault.Db.GetString(dr, 6)) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyEntityOriginal, dsDefault.Db.GetString(dr, 7)) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyAddressOriginal, dsDefault.Db.GetString(dr, 8)) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyPostalAddressOriginal, dsDefault.Db.GetString(dr, 9)) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyWebsiteOriginal, dsDefault.Db.GetString(dr, 10)) Then
                _Condition = True
            End If

            ' Text columns go through ObjectStringEquals, which takes the stored Object on one
            ' side and the read string on the other; CompanyCode is right-trimmed as in
            ' GetByPrimaryKey.
            If _Condition OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyTelOriginal, dsDefault.Db.GetString(dr, 11)) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyFaxOriginal, dsDefault.Db.GetString(dr, 12)) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyEmailAddressOriginal, dsDefault.Db.GetString(dr, 13)) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyCodeOriginal, StringUtil.ObjectStringRightTrim(dsDefault.Db.GetString(dr, 14))) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyReferenceCodeOriginal, dsDefault.Db.GetString(dr, 15)) Then
                _Condition = True
            End If

            If _Condition OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyNoteOriginal, dsDefault.Db.GetString(dr, 16)) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyOrderNoteOriginal, dsDefault.Db.GetString(dr, 17)) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanySalesNoteOriginal, dsDefault.Db.GetString(dr, 18)) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyStandingOrderNoOriginal, dsDefault.Db.GetString(dr, 19)) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyCustomText1Original, dsDefault.Db.GetString(dr, 20)) Then
                _Condition = True
            End If

            ' CompanyRebate and later decimals use Equals on the stored Object, so the boxed type
            ' must match too: a boxed Double 5 would not equal Decimal 5.
            If _Condition OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyCustomText2Original, dsDefault.Db.GetString(dr, 21)) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyCustomText3Original, dsDefault.Db.GetString(dr, 22)) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyCustomText4Original, dsDefault.Db.GetString(dr, 23)) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyCustomText5Original, dsDefault.Db.GetString(dr, 24)) OrElse _
               Not m__CompanyRebateOriginal.Equals(dsDefault.Db.GetDecimal(dr, 25)) Then
                _Condition = True
            End If

            If _Condition OrElse _
               Not m__CompanyDiscountOriginal.Equals(dsDefault.Db.GetDecimal(dr, 26)) OrElse _
               Not m__CompanyStatusOriginal.Equals(dsDefault.Db.GetInt16(dr, 27)) OrElse _
               Not m__HooksOnLoanOriginal.Equals(dsDefault.Db.GetInt32(dr, 28)) OrElse _
               Not m__CompanyRequiresOrderNoOriginal.Equals(dsDefault.Db.GetBoolean(dr, 29)) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyNameOriginal, dsDefault.Db.GetString(dr, 30)) Then
                _Condition = True
            End If

            ' CompanyEditDate is compared with ObjectDateTimeEquals while
            ' CompanyStandingOrderNoDate uses ObjectDateEquals, so the two date columns go through
            ' different helpers.
            If _Condition OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyPostcodeOriginal, dsDefault.Db.GetString(dr, 31)) OrElse _
               Not StringUtil.ObjectStringEquals(m__CompanyContactOriginal, dsDefault.Db.GetString(dr, 32)) OrElse _
               Not DateTimeUtil.ObjectDateTimeEquals(m__CompanyEditDateOriginal, dsDefault.Db.GetDateTime(dr, 33)) OrElse _
               Not DateTimeUtil.ObjectDateEquals(m__CompanyStandingOrderNoDateOriginal, dsDefault.Db.GetDateTime(dr, 34)) OrElse _
               Not m__SuburbIDOriginal.Equals(dsDefault.Db.GetInt32(dr, 35)) Then
                _Condition = True
            End If

            ' This last block decides the outcome: any difference found here or carried in
            ' _Condition closes the reader and throws, with the message built from the "waschg"
            ' resource and "Company".
            If _Condition OrElse _
               Not m__CompanyTypeIDOriginal.Equals(dsDefault.Db.GetInt16(dr, 36)) OrElse _
               Not m__GroupIDOriginal.Equals(dsDefault.Db.GetInt32(dr, 37)) OrElse _
               Not m__StateIDOriginal.Equals(dsDefault.Db.GetInt32(dr, 38)) Then
                dr.Close()

                Throw New CompanyDataChangedException( _
                String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), _
                            New Object() {"Company"}))
            End If
            ' With no conflict the reader is closed and the method returns, leaving the update
            ' lock to the enclosing transaction for the save that follows.
            dr.Close()
        End If

    End Sub

End Class
