Imports Deklarit.Data
Imports Deklarit.Utils
Imports System.Data.SqlClient
Imports System.Globalization

Partial Public Class CompanyDataAdapter
	Inherits MarshalByRefObject
	Implements System.Data.IDataAdapter, ICompanyDataAdapter

#Region " Business Logic for LoadCompany"


	''' <summary>
	''' Prepares rowCompany for processing. It records the mode, tidies the two date columns,
	''' snapshots the original values into the m__ fields and flags deletions. The steps run in this
	''' order so that Gx_mode and the snapshot describe the row the caller passed in, before any
	''' swap for a deleted row.
	''' </summary>
	Private Sub ReadRowCompany()
		' Taken first, while rowCompany is still the caller's row, so the mode reflects its real
		' state.
		Gx_mode = Deklarit.Utils.Mode.FromRowState(rowCompany.RowState)
		' A deleted DataRow's current values cannot be read or assigned in ADO.NET, so the date
		' clean-up is skipped for deleted rows.
		If rowCompany.RowState <> DataRowState.Deleted Then
			' Both date columns pass through DateTimeUtil before the snapshot is taken. For an
			' added row the snapshot therefore holds the adjusted dates. For a modified row the
			' Original version keeps the value as first loaded, because assigning a column only
			' changes the current version.
			rowCompany("CompanyEditDate") = DateTimeUtil.ResetMillisecondsObject(rowCompany("CompanyEditDate"))
			rowCompany("CompanyStandingOrderNoDate") = DateTimeUtil.ResetTimeObject(rowCompany("CompanyStandingOrderNoDate"))
		End If

        ' Asking an Added row for DataRowVersion.Original throws in ADO.NET, so only rows that
        ' exist in the source read the Original version. This includes deleted rows, where
        ' Original is the only version that can be read.
        If rowCompany.RowState <> DataRowState.Added Then
            m__CompanyTruckRunNoOriginal = rowCompany("CompanyTruckRunNo", DataRowVersion.Original)
            m__CompanyDeliveryPriorityOriginal = rowCompany("CompanyDeliveryPriority", DataRowVersion.Original)
            m__CompanyTerminalNoOriginal = rowCompany("CompanyTerminalNo", DataRowVersion.Original)
            m__CompanyPricingLevelOriginal = rowCompany("CompanyPricingLevel", DataRowVersion.Original)
            m__CompanyInactiveOriginal = rowCompany("CompanyInactive", DataRowVersion.Original)
            m__CompanyCreditDaysOriginal = rowCompany("CompanyCreditDays", DataRowVersion.Original)
            m__CompanyEntityOriginal = rowCompany("CompanyEntity", DataRowVersion.Original)
            m__CompanyAddressOriginal = rowCompany("CompanyAddress", DataRowVersion.Original)
            m__CompanyPostalAddressOriginal = rowCompany("CompanyPostalAddress", DataRowVersion.Original)
            m__CompanyWebsiteOriginal = rowCompany("CompanyWebsite", DataRowVersion.Original)
            m__CompanyTelOriginal = rowCompany("CompanyTel", DataRowVersion.Original)
            m__CompanyFaxOriginal = rowCompany("CompanyFax", DataRowVersion.Original)
            m__CompanyEmailAddressOriginal = rowCompany("CompanyEmailAddress", DataRowVersion.Original)
            m__CompanyCodeOriginal = rowCompany("CompanyCode", DataRowVersion.Original)
            m__CompanyReferenceCodeOriginal = rowCompany("CompanyReferenceCode", DataRowVersion.Original)
            m__CompanyNoteOriginal = rowCompany("CompanyNote", DataRowVersion.Original)
            m__CompanyOrderNoteOriginal = rowCompany("CompanyOrderNote", DataRowVersion.Original)
            m__CompanySalesNoteOriginal = rowCompany("CompanySalesNote", DataRowVersion.Original)
            m__CompanyStandingOrderNoOriginal = rowCompany("CompanyStandingOrderNo", DataRowVersion.Original)
            m__CompanyCustomText1Original = rowCompany("CompanyCustomText1", DataRowVersion.Original)
            m__CompanyCustomText2Original = rowCompany("CompanyCustomText2", DataRowVersion.Original)
            m__CompanyCustomText3Original = rowCompany("CompanyCustomText3", DataRowVersion.Original)
            m__CompanyCustomText4Original = rowCompany("CompanyCustomText4", DataRowVersion.Original)
            m__CompanyCustomText5Original = rowCompany("CompanyCustomText5", DataRowVersion.Original)
            m__CompanyRebateOriginal = rowCompany("CompanyRebate", DataRowVersion.Original)
            m__CompanyDiscountOriginal = rowCompany("CompanyDiscount", DataRowVersion.Original)
            m__CompanyStatusOriginal = rowCompany("CompanyStatus", DataRowVersion.Original)
            m__HooksOnLoanOriginal = rowCompany("HooksOnLoan", DataRowVersion.Original)
            m__CompanyRequiresOrderNoOriginal = rowCompany("CompanyRequiresOrderNo", DataRowVersion.Original)
            m__CompanyNameOriginal = rowCompany("CompanyName", DataRowVersion.Original)
            m__CompanyPostcodeOriginal = rowCompany("CompanyPostcode", DataRowVersion.Original)
            m__CompanyContactOriginal = rowCompany("CompanyContact", DataRowVersion.Original)
            m__CompanyEditDateOriginal = rowCompany("CompanyEditDate", DataRowVersion.Original)
            m__CompanyStandingOrderNoDateOriginal = rowCompany("CompanyStandingOrderNoDate", DataRowVersion.Original)
            m__SuburbIDOriginal = rowCompany("SuburbID", DataRowVersion.Original)
            m__CompanyTypeIDOriginal = rowCompany("CompanyTypeID", DataRowVersion.Original)
            m__GroupIDOriginal = rowCompany("GroupID", DataRowVersion.Original)
            m__StateIDOriginal = rowCompany("StateID", DataRowVersion.Original)
        Else
            ' For a new row the snapshot holds the current values, date adjustments included, so
            ' every m__ field is filled whatever the row state.
            m__CompanyTruckRunNoOriginal = rowCompany("CompanyTruckRunNo")
            m__CompanyDeliveryPriorityOriginal = rowCompany("CompanyDeliveryPriority")
            m__CompanyTerminalNoOriginal = rowCompany("CompanyTerminalNo")
            m__CompanyPricingLevelOriginal = rowCompany("CompanyPricingLevel")
            m__CompanyInactiveOriginal = rowCompany("CompanyInactive")
            m__CompanyCreditDaysOriginal = rowCompany("CompanyCreditDays")
            m__CompanyEntityOriginal = rowCompany("CompanyEntity")
            m__CompanyAddressOriginal = rowCompany("CompanyAddress")
            m__CompanyPostalAddressOriginal = rowCompany("CompanyPostalAddress")
            m__CompanyWebsiteOriginal = rowCompany("CompanyWebsite")
            m__CompanyTelOriginal = rowCompany("CompanyTel")
            m__CompanyFaxOriginal = rowCompany("CompanyFax")
            m__CompanyEmailAddressOriginal = rowCompany("CompanyEmailAddress")
            m__CompanyCodeOriginal = rowCompany("CompanyCode")
            m__CompanyReferenceCodeOriginal = rowCompany("CompanyReferenceCode")
            m__CompanyNoteOriginal = rowCompany("CompanyNote")
            m__CompanyOrderNoteOriginal = rowCompany("CompanyOrderNote")
            m__CompanySalesNoteOriginal = rowCompany("CompanySalesNote")
            m__CompanyStandingOrderNoOriginal = rowCompany("CompanyStandingOrderNo")
            m__CompanyCustomText1Original = rowCompany("CompanyCustomText1")
            m__CompanyCustomText2Original = rowCompany("CompanyCustomText2")
            m__CompanyCustomText3Original = rowCompany("CompanyCustomText3")
            m__CompanyCustomText4Original = rowCompany("CompanyCustomText4")
            m__CompanyCustomText5Original = rowCompany("CompanyCustomText5")
            m__CompanyRebateOriginal = rowCompany("CompanyRebate")
            m__CompanyDiscountOriginal = rowCompany("CompanyDiscount")
            m__CompanyStatusOriginal = rowCompany("CompanyStatus")
            m__HooksOnLoanOriginal = rowCompany("HooksOnLoan")
            m__CompanyRequiresOrderNoOriginal = rowCompany("CompanyRequiresOrderNo")
            m__CompanyNameOriginal = rowCompany("CompanyName")
            m__CompanyPostcodeOriginal = rowCompany("CompanyPostcode")
            m__CompanyContactOriginal = rowCompany("CompanyContact")
            m__CompanyEditDateOriginal = rowCompany("CompanyEditDate")
            m__CompanyStandingOrderNoDateOriginal = rowCompany("CompanyStandingOrderNoDate")
            m__SuburbIDOriginal = rowCompany("SuburbID")
            m__CompanyTypeIDOriginal = rowCompany("CompanyTypeID")
            m__GroupIDOriginal = rowCompany("GroupID")
            m__StateIDOriginal = rowCompany("StateID")
        End If

		' A deleted row is flagged here rather than earlier, so the snapshot above was read from
		' the deleted row itself.
		_Gxremove = (rowCompany.RowState = DataRowState.Deleted)
		' For a deleted row, rowCompany is replaced by the CompanyRow returned from
		' CloneOriginalDataRow. Later code reads and writes columns through the plain indexer, and
		' a deleted row's current values cannot be read. Gx_mode and the m__ fields were already
		' taken before this swap.
		If _Gxremove Then rowCompany = CType(DataSetUtil.CloneOriginalDataRow(rowCompany), CompanyDataSet.CompanyRow)
    End Sub
	
    
    ''' <summary>
    ''' Fills the display columns SuburbName, SuburbPostcode, StateName, CompanyTypeDesc and
    ''' GroupName from four lookup tables keyed by the row's foreign keys. A key with no matching
    ''' row raises nothing here; the target columns simply keep their previous values. The four
    ''' lookups run one after another, each opening its own read-only connection and closing it
    ''' before the next one opens.
    ''' </summary>
    Private Sub LoadCompany()
        Dim __readOnlyConnection As Deklarit.Data.ReadOnlyConnection
        Dim __readOnlyCommand As Deklarit.Data.ReadOnlyCommand
        Dim __dataReader As System.Data.IDataReader
        Dim __readOnlyConnection2 As Deklarit.Data.ReadOnlyConnection
        Dim __readOnlyCommand2 As Deklarit.Data.ReadOnlyCommand
        Dim __dataReader2 As System.Data.IDataReader
        Dim __readOnlyConnection3 As Deklarit.Data.ReadOnlyConnection
        Dim __readOnlyCommand3 As Deklarit.Data.ReadOnlyCommand
        Dim __dataReader3 As System.Data.IDataReader

        __readOnlyConnection3 = dsDefault.GetReadOnlyConnection()
        ' The NOLOCK hint lets SQL Server return rows that other transactions have not yet
        ' committed. A suburb added by an open transaction can therefore be found.
        __readOnlyCommand3 = __readOnlyConnection3.GetCommand("SELECT [SuburbName], [SuburbPostcode] FROM [Suburb] (NOLOCK) WHERE [SuburbID] = @SuburbID ", False)
        ' A parameter is added only when the command has none. If the command already carries one,
        ' only its value is replaced by SetParameter(0, ...).
        If __readOnlyCommand3.IDbCommand.Parameters.Count = 0 Then __readOnlyCommand3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@SuburbID", System.Data.SqlDbType.Int))
        ' SuburbID is passed without a null check, and so is StateID below. Only the type and
        ' group keys are treated as optional.
        __readOnlyCommand3.SetParameter(0, rowCompany("SuburbID"))
        __dataReader3 = __readOnlyCommand3.FetchData()
        ' Only the first row is used. If no suburb matches, both suburb columns keep whatever they
        ' held before.
        If __readOnlyCommand3.HasMoreRows Then
            rowCompany("SuburbName") = dsDefault.Db.GetString(__dataReader3, 0)
            rowCompany("SuburbPostcode") = dsDefault.Db.GetString(__dataReader3, 1)
        End If
        __dataReader3.Close()
        dsDefault.CloseConnection(__readOnlyConnection3)

        __readOnlyConnection2 = dsDefault.GetReadOnlyConnection()
        ' Same pattern as the suburb lookup, keyed by StateID and filling StateName only.
        __readOnlyCommand2 = __readOnlyConnection2.GetCommand("SELECT [StateName] FROM [State] (NOLOCK) WHERE [StateID] = @StateID ", False)
        If __readOnlyCommand2.IDbCommand.Parameters.Count = 0 Then __readOnlyCommand2.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@StateID", System.Data.SqlDbType.Int))
        __readOnlyCommand2.SetParameter(0, rowCompany("StateID"))
        __dataReader2 = __readOnlyCommand2.FetchData()
        If __readOnlyCommand2.HasMoreRows Then
            rowCompany("StateName") = dsDefault.Db.GetString(__dataReader2, 0)
        End If
        __dataReader2.Close()
        dsDefault.CloseConnection(__readOnlyConnection2)
        ' CompanyTypeID may be null. A null key skips the query and clears the description
        ' instead.
        If Not rowCompany.IsCompanyTypeIDNull Then
            __readOnlyConnection = dsDefault.GetReadOnlyConnection()
            __readOnlyCommand = __readOnlyConnection.GetCommand("SELECT [CompanyTypeDesc] FROM [CompanyType] (NOLOCK) WHERE [CompanyTypeID] = @CompanyTypeID ", False)
            ' The parameter is typed SmallInt, while the suburb, state and group keys use Int.
            If __readOnlyCommand.IDbCommand.Parameters.Count = 0 Then __readOnlyCommand.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyTypeID", System.Data.SqlDbType.SmallInt))
            __readOnlyCommand.SetParameter(0, rowCompany("CompanyTypeID"))
            __dataReader = __readOnlyCommand.FetchData()
            If __readOnlyCommand.HasMoreRows Then
                rowCompany("CompanyTypeDesc") = dsDefault.Db.GetString(__dataReader, 0)
            End If
            __dataReader.Close()
            dsDefault.CloseConnection(__readOnlyConnection)
        Else
            ' Cleared to an empty string so that a description from an earlier key does not remain
            ' beside a null key.
            rowCompany("CompanyTypeDesc") = ""
        End If
        ' GroupID is optional like CompanyTypeID. A null key clears GroupName rather than
        ' querying.
        If Not rowCompany.IsGroupIDNull Then
            ' Reuses the suburb connection and command variables. Both were finished with and
            ' closed before this point.
            __readOnlyConnection3 = dsDefault.GetReadOnlyConnection()
            __readOnlyCommand = __readOnlyConnection3.GetCommand("SELECT [GroupName] FROM [Group] (NOLOCK) WHERE [GroupID] = @GroupID ", False)
            If __readOnlyCommand.IDbCommand.Parameters.Count = 0 Then __readOnlyCommand.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@GroupID", System.Data.SqlDbType.Int))
            __readOnlyCommand.SetParameter(0, rowCompany("GroupID"))
            __dataReader = __readOnlyCommand.FetchData()
            If __readOnlyCommand.HasMoreRows Then
                rowCompany("GroupName") = dsDefault.Db.GetString(__dataReader, 0)
            End If
            __dataReader.Close()
            dsDefault.CloseConnection(__readOnlyConnection3)
        Else
            ' An empty string, not DBNull, stands for "no group" in the display column.
            rowCompany("GroupName") = ""
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Checks that the row's foreign keys exist and fills the same display columns as LoadCompany.
    ''' Suburb and state must always match a row, or a specific exception is thrown. Type and group
    ''' are checked only when not null, and a missing row counts as an error only when the key is
    ''' non-zero. The checks run suburb, state, type, group and stop at the first failure. For
    ''' example, a row with both an unknown suburb and an unknown state reports only Suburb.
    ''' </summary>
    Private Sub CheckExtendedTableCompany()
        Dim __readOnlyConnection As Deklarit.Data.ReadOnlyConnection
        Dim __readOnlyCommand As Deklarit.Data.ReadOnlyCommand
        Dim __dataReader As System.Data.IDataReader
        Dim __readOnlyConnection2 As Deklarit.Data.ReadOnlyConnection
        Dim __readOnlyCommand2 As Deklarit.Data.ReadOnlyCommand
        Dim __dataReader2 As System.Data.IDataReader
        Dim __readOnlyConnection3 As Deklarit.Data.ReadOnlyConnection
        Dim __readOnlyCommand3 As Deklarit.Data.ReadOnlyCommand
        Dim __dataReader3 As System.Data.IDataReader

        __readOnlyConnection3 = dsDefault.GetReadOnlyConnection()
        __readOnlyCommand3 = __readOnlyConnection3.GetCommand("SELECT [SuburbName], [SuburbPostcode] FROM [Suburb] (NOLOCK) WHERE [SuburbID] = @SuburbID ", False)
        If __readOnlyCommand3.IDbCommand.Parameters.Count = 0 Then __readOnlyCommand3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@SuburbID", System.Data.SqlDbType.Int))
        __readOnlyCommand3.SetParameter(0, rowCompany("SuburbID"))
        __dataReader3 = __readOnlyCommand3.FetchData()
        ' The reader and connection are closed inside this branch because the Throw skips the
        ' close calls after End If.
        If Not __readOnlyCommand3.HasMoreRows Then
            __dataReader3.Close()
            dsDefault.CloseConnection(__readOnlyConnection3)
            ' The message is the resource string "inex" formatted with the table name, using the
            ' invariant culture. The exception type tells the caller which key failed.
            Throw New CompanyDataAdapter.SuburbForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Suburb"))
        Else
            rowCompany("SuburbName") = dsDefault.Db.GetString(__dataReader3, 0)
            rowCompany("SuburbPostcode") = dsDefault.Db.GetString(__dataReader3, 1)
        End If
        __dataReader3.Close()
        dsDefault.CloseConnection(__readOnlyConnection3)

        __readOnlyConnection2 = dsDefault.GetReadOnlyConnection()
        __readOnlyCommand2 = __readOnlyConnection2.GetCommand("SELECT [StateName] FROM [State] (NOLOCK) WHERE [StateID] = @StateID ", False)
        If __readOnlyCommand2.IDbCommand.Parameters.Count = 0 Then __readOnlyCommand2.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@StateID", System.Data.SqlDbType.Int))
        __readOnlyCommand2.SetParameter(0, rowCompany("StateID"))
        __dataReader2 = __readOnlyCommand2.FetchData()
        ' Same rule for StateID: no matching State row throws StateForeignKeyNotFoundException
        ' after releasing the reader and connection.
        If Not __readOnlyCommand2.HasMoreRows Then
            __dataReader2.Close()
            dsDefault.CloseConnection(__readOnlyConnection2)
            Throw New CompanyDataAdapter.StateForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "State"))
        Else
            ' StateName is overwritten from the State table on every successful check, so any
            ' value the caller put there is replaced.
            rowCompany("StateName") = dsDefault.Db.GetString(__dataReader2, 0)
        End If
        __dataReader2.Close()
        dsDefault.CloseConnection(__readOnlyConnection2)
        ' A null CompanyTypeID passes validation and leaves an empty description.
        If Not rowCompany.IsCompanyTypeIDNull Then
            __readOnlyConnection = dsDefault.GetReadOnlyConnection()
            __readOnlyCommand = __readOnlyConnection.GetCommand("SELECT [CompanyTypeDesc] FROM [CompanyType] (NOLOCK) WHERE [CompanyTypeID] = @CompanyTypeID ", False)
            If __readOnlyCommand.IDbCommand.Parameters.Count = 0 Then __readOnlyCommand.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyTypeID", System.Data.SqlDbType.SmallInt))
            __readOnlyCommand.SetParameter(0, rowCompany("CompanyTypeID"))
            __dataReader = __readOnlyCommand.FetchData()
            If Not __readOnlyCommand.HasMoreRows Then
                ' Zero is exempt from the existence rule. For example, CompanyTypeID 7 with no
                ' CompanyType row throws CompanyTypeForeignKeyNotFoundException, while
                ' CompanyTypeID 0 with no row raises nothing at this point.
                If 0 <> rowCompany.CompanyTypeID Then
                    __dataReader.Close()
                    dsDefault.CloseConnection(__readOnlyConnection)
                    Throw New CompanyDataAdapter.CompanyTypeForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "CompanyType"))
                End If
            End If
            ' Taken from the first column of the fetched CompanyType row, then the reader and
            ' connection are released.
            rowCompany("CompanyTypeDesc") = dsDefault.Db.GetString(__dataReader, 0)
            __dataReader.Close()
            dsDefault.CloseConnection(__readOnlyConnection)
        Else
            rowCompany("CompanyTypeDesc") = ""
        End If
        ' Group validation mirrors the type check: null skips it, and a non-zero key must exist.
        If Not rowCompany.IsGroupIDNull Then
            __readOnlyConnection3 = dsDefault.GetReadOnlyConnection()
            __readOnlyCommand = __readOnlyConnection3.GetCommand("SELECT [GroupName] FROM [Group] (NOLOCK) WHERE [GroupID] = @GroupID ", False)
            If __readOnlyCommand.IDbCommand.Parameters.Count = 0 Then __readOnlyCommand.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@GroupID", System.Data.SqlDbType.Int))
            __readOnlyCommand.SetParameter(0, rowCompany("GroupID"))
            __dataReader = __readOnlyCommand.FetchData()
            If Not __readOnlyCommand.HasMoreRows Then
                ' As with the type, a GroupID of 0 is exempt from the existence rule. For example,
                ' GroupID 12 with no Group row throws GroupForeignKeyNotFoundException, while
                ' GroupID 0 does not.
                If 0 <> rowCompany.GroupID Then
                    __dataReader.Close()
                    dsDefault.CloseConnection(__readOnlyConnection3)
                    Throw New CompanyDataAdapter.GroupForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Group"))
                End If
            End If
            rowCompany("GroupName") = dsDefault.Db.GetString(__dataReader, 0)
            __dataReader.Close()
            dsDefault.CloseConnection(__readOnlyConnection3)
        Else
            ' A null GroupID passes validation with an empty GroupName, matching what LoadCompany
            ' writes for the same case.
            rowCompany("GroupName") = ""
        End If
    End Sub

End Class
