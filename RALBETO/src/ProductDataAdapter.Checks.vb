Imports System.Data.SqlClient
Imports System.Resources
Imports Deklarit.Data

Partial Public Class ProductDataAdapter
    Inherits MarshalByRefObject
    Implements System.Data.IDataAdapter, IProductDataAdapter

#Region "Mode"

#End Region

#Region "Check extended table"

    ''' <summary>
    ''' Check all dependencies at the extended tables level.
    ''' </summary>
    Private Sub CheckExtendedTableProduct()

        ' Each lookup below gets its own connection, command and reader, except the UnitOfMeasure
        ' lookup, which reuses pr_default and lcombo1 after the CompanyType lookup has released
        ' them.
        Dim pr_default As ReadOnlyConnection
        Dim lcombo1 As ReadOnlyCommand
        Dim P00062 As ReadOnlyConnection
        Dim lcombo2 As ReadOnlyCommand
        Dim P00063 As ReadOnlyConnection
        Dim lcombo3 As ReadOnlyCommand
        Dim P00064 As ReadOnlyConnection
        Dim lcombo4 As ReadOnlyCommand
        Dim P00065 As ReadOnlyConnection
        Dim lcombo5 As ReadOnlyCommand
        Dim P00066 As ReadOnlyConnection
        Dim lcombo6 As ReadOnlyCommand
        Dim P00067 As ReadOnlyConnection
        Dim lcombo7 As ReadOnlyCommand
        Dim t003 As System.Data.IDataReader
        Dim t004 As System.Data.IDataReader
        Dim t005 As System.Data.IDataReader
        Dim t006 As System.Data.IDataReader
        Dim t007 As System.Data.IDataReader
        Dim t008 As System.Data.IDataReader
        Dim t009 As System.Data.IDataReader
        Dim t010 As System.Data.IDataReader

        ' Optional references (company type, location, area, group, specie, unit of measure) are
        ' queried only when their ID is set; a null ID skips the query and clears the matching
        ' description to an empty string instead.
        If Not (rowProduct.IsCompanyTypeIDNull) Then
            pr_default = dsDefault.GetReadOnlyConnection
            ' One query both proves the referenced row exists and returns the description copied
            ' into the product row, so a single round trip does both jobs.
            lcombo1 = pr_default.GetCommand("SELECT [CompanyTypeDesc] FROM [CompanyType] (NOLOCK) WHERE [CompanyTypeID] = @CompanyTypeID ", False)
            ' The parameter is added only when the command has none yet, so a command that already
            ' carries it gets no duplicate; SetParameter then fills it by position 0, the query's
            ' only parameter.
            If lcombo1.IDbCommand.Parameters.Count = 0 Then
                ' SmallInt matches CompanyTypeID being read with GetInt16 in GetByPrimaryKey; the
                ' Int parameters below match the IDs read there with GetInt32.
                lcombo1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyTypeID", System.Data.SqlDbType.SmallInt))
            End If
            lcombo1.SetParameter(0, rowProduct.Item("CompanyTypeID"))
            t003 = lcombo1.FetchData
            ' HasMoreRows being false right after FetchData means the lookup found no row for the
            ' given ID.
            If Not (lcombo1.HasMoreRows) Then
                'No matching record
                If Not (0 = rowProduct.CompanyTypeID) Then
                    ' An ID of zero that matches no row is let through without an error, for
                    ' example CompanyTypeID 0 with no CompanyType row. Any other unmatched value,
                    ' such as 5, closes the reader and connection first and then throws, because
                    ' the throw leaves the method before the closing calls further down can run.
                    t003.Close()
                    dsDefault.CloseConnection(pr_default)
                    ' The message is the "inex" text formatted with the invariant culture and the
                    ' table name, so the exception names the reference that failed.
                    Throw New CompanyTypeForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "CompanyType"))
                End If
            End If
            ' Column 0 is the only column selected, the description, and it overwrites whatever
            ' description the row held before.
            rowProduct.Item("CompanyTypeDesc") = dsDefault.Db.GetString(t003, 0) 'Update empty field
            t003.Close()
            ' The reader is closed before its connection is handed back, on the success path as
            ' well as the error path.
            dsDefault.CloseConnection(pr_default)
        Else
            ' The skipped query still leaves a defined description, so a row whose reference was
            ' cleared does not keep a stale one.
            rowProduct.Item("CompanyTypeDesc") = "" 'Update empty fields
        End If

        ' Product type and packaging are checked with no null test and no zero exemption: an
        ' unmatched ProductTypeID or ProductPackagingID, 0 included, always throws.
        P00062 = dsDefault.GetReadOnlyConnection
        lcombo2 = P00062.GetCommand("SELECT [ProductType] FROM [ProductType] (NOLOCK) WHERE [ProductTypeID] = @ProductTypeID ", False)
        If lcombo2.IDbCommand.Parameters.Count = 0 Then
            lcombo2.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductTypeID", System.Data.SqlDbType.Int))
        End If
        ' The value is bound exactly as the row holds it; unlike the optional references, there is
        ' no null branch before this query.
        lcombo2.SetParameter(0, rowProduct.Item("ProductTypeID"))
        t004 = lcombo2.FetchData
        If Not (lcombo2.HasMoreRows) Then
            'No matching record
            t004.Close()
            ' Releasing the reader and connection before the throw keeps the error path from
            ' leaving the connection open.
            dsDefault.CloseConnection(P00062)
            Throw New ProductTypeForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "ProductType"))
        End If
        ' On a match, the type name replaces the row's ProductType value, keeping it in step with
        ' ProductTypeID.
        rowProduct.Item("ProductType") = dsDefault.Db.GetString(t004, 0) 'Update empty field
        t004.Close()
        dsDefault.CloseConnection(P00062)

        ' Same pattern as the product type lookup, here for packaging: required, with no null
        ' branch and no zero exemption.
        P00063 = dsDefault.GetReadOnlyConnection
        lcombo3 = P00063.GetCommand("SELECT [ProductPackaging] FROM [ProductPackaging] (NOLOCK) WHERE [ProductPackagingID] = @ProductPackagingID ", False)
        If lcombo3.IDbCommand.Parameters.Count = 0 Then
            lcombo3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductPackagingID", System.Data.SqlDbType.Int))
        End If
        lcombo3.SetParameter(0, rowProduct.Item("ProductPackagingID"))
        t005 = lcombo3.FetchData
        If Not (lcombo3.HasMoreRows) Then
            'No matching record
            t005.Close()
            dsDefault.CloseConnection(P00063)
            Throw New ProductPackagingForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "ProductPackaging"))
        End If
        ' Column 0 is the packaging name, written into the row's ProductPackaging field.
        rowProduct.Item("ProductPackaging") = dsDefault.Db.GetString(t005, 0) 'Update empty field
        t005.Close()
        dsDefault.CloseConnection(P00063)

        ' From here on, the lookups follow the CompanyType pattern: a null ID clears the
        ' description, an unmatched zero passes, and an unmatched nonzero value throws after
        ' releasing the reader and connection.
        If Not (rowProduct.IsProductLocationIDNull) Then
            P00064 = dsDefault.GetReadOnlyConnection
            lcombo4 = P00064.GetCommand("SELECT [ProductLocationDescription] FROM [ProductLocation] (NOLOCK) WHERE [ProductLocationID] = @ProductLocationID ", False)
            If lcombo4.IDbCommand.Parameters.Count = 0 Then
                lcombo4.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductLocationID", System.Data.SqlDbType.Int))
            End If
            lcombo4.SetParameter(0, rowProduct.Item("ProductLocationID"))
            t006 = lcombo4.FetchData
            If Not (lcombo4.HasMoreRows) Then
                'No matching record
                If Not (0 = rowProduct.ProductLocationID) Then
                    ' For example, ProductLocationID 12 with no ProductLocation row ends here with
                    ' ProductLocationForeignKeyNotFoundException, while ProductLocationID 0 with
                    ' no row goes on to the description read.
                    t006.Close()
                    dsDefault.CloseConnection(P00064)
                    Throw New ProductLocationForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "ProductLocation"))
                End If
            End If
            ' Each lookup writes only its own description column; when several references fail,
            ' the first failing block in this order decides which exception is thrown.
            rowProduct.Item("ProductLocationDescription") = dsDefault.Db.GetString(t006, 0) 'Update empty field
            t006.Close()
            dsDefault.CloseConnection(P00064)
        Else
            rowProduct.Item("ProductLocationDescription") = "" 'Update empty fields
        End If

        ' The area description is written only after the existence check has passed or the ID was
        ' zero.
        If Not (rowProduct.IsProductAreaIDNull) Then
            P00065 = dsDefault.GetReadOnlyConnection
            lcombo5 = P00065.GetCommand("SELECT [ProductAreaDescription] FROM [ProductArea] (NOLOCK) WHERE [ProductAreaID] = @ProductAreaID ", False)
            If lcombo5.IDbCommand.Parameters.Count = 0 Then
                lcombo5.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductAreaID", System.Data.SqlDbType.Int))
            End If
            lcombo5.SetParameter(0, rowProduct.Item("ProductAreaID"))
            t007 = lcombo5.FetchData
            If Not (lcombo5.HasMoreRows) Then
                'No matching record
                If Not (0 = rowProduct.ProductAreaID) Then
                    t007.Close()
                    dsDefault.CloseConnection(P00065)
                    Throw New ProductAreaForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "ProductArea"))
                End If
            End If
            rowProduct.Item("ProductAreaDescription") = dsDefault.Db.GetString(t007, 0) 'Update empty field
            t007.Close()
            dsDefault.CloseConnection(P00065)
        Else
            ' A null ProductAreaID gives an empty ProductAreaDescription without touching the
            ' database.
            rowProduct.Item("ProductAreaDescription") = "" 'Update empty fields
        End If

        If Not (rowProduct.IsProductGroupIDNull) Then
            P00066 = dsDefault.GetReadOnlyConnection
            lcombo6 = P00066.GetCommand("SELECT [ProductGroupDescription] FROM [ProductGroup] (NOLOCK) WHERE [ProductGroupID] = @ProductGroupID ", False)
            If lcombo6.IDbCommand.Parameters.Count = 0 Then
                lcombo6.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductGroupID", System.Data.SqlDbType.Int))
            End If
            lcombo6.SetParameter(0, rowProduct.Item("ProductGroupID"))
            t008 = lcombo6.FetchData
            If Not (lcombo6.HasMoreRows) Then
                'No matching record
                If Not (0 = rowProduct.ProductGroupID) Then
                    ' Group IDs other than zero that match nothing stop the whole check here; the
                    ' specie and unit-of-measure blocks are not reached.
                    t008.Close()
                    dsDefault.CloseConnection(P00066)
                    Throw New ProductGroupForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "ProductGroup"))
                End If
            End If
            rowProduct.Item("ProductGroupDescription") = dsDefault.Db.GetString(t008, 0) 'Update empty field
            t008.Close()
            dsDefault.CloseConnection(P00066)
        Else
            rowProduct.Item("ProductGroupDescription") = "" 'Update empty fields
        End If

        If Not (rowProduct.IsSpecieCodeNull) Then
            P00067 = dsDefault.GetReadOnlyConnection
            lcombo7 = P00067.GetCommand("SELECT [SpecieDescription] FROM [Specie] (NOLOCK) WHERE [SpecieCode] = @SpecieCode ", False)
            If lcombo7.IDbCommand.Parameters.Count = 0 Then
                ' The specie lookup is keyed by SpecieCode as a SmallInt, matching its GetInt16
                ' read in GetByPrimaryKey, rather than by an Int ID column.
                lcombo7.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@SpecieCode", System.Data.SqlDbType.SmallInt))
            End If
            lcombo7.SetParameter(0, rowProduct.Item("SpecieCode"))
            t009 = lcombo7.FetchData
            If Not (lcombo7.HasMoreRows) Then
                'No matching record
                If Not (0 = rowProduct.SpecieCode) Then
                    t009.Close()
                    dsDefault.CloseConnection(P00067)
                    Throw New SpecieForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Specie"))
                End If
            End If
            rowProduct.Item("SpecieDescription") = dsDefault.Db.GetString(t009, 0) 'Update empty field
            t009.Close()
            dsDefault.CloseConnection(P00067)
        Else
            ' A null SpecieCode clears SpecieDescription, the same way the other optional
            ' references are handled.
            rowProduct.Item("SpecieDescription") = "" 'Update empty fields
        End If

        If Not (rowProduct.IsUnitOfMeasureIDNull) Then
            ' pr_default is reassigned here. Its earlier connection was already handed back at the
            ' end of the CompanyType block, or never opened when CompanyTypeID was null.
            pr_default = dsDefault.GetReadOnlyConnection
            lcombo1 = pr_default.GetCommand("SELECT [UnitOfMeasureDescription] FROM [UnitOfMeasure] (NOLOCK) WHERE [UnitOfMeasureID] = @UnitOfMeasureID ", False)
            If lcombo1.IDbCommand.Parameters.Count = 0 Then
                lcombo1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@UnitOfMeasureID", System.Data.SqlDbType.Int))
            End If
            lcombo1.SetParameter(0, rowProduct.Item("UnitOfMeasureID"))
            t010 = lcombo1.FetchData
            If Not (lcombo1.HasMoreRows) Then
                'No matching record
                If Not (0 = rowProduct.UnitOfMeasureID) Then
                    ' Because pr_default was reassigned, this closes the unit-of-measure
                    ' connection, not the company-type one.
                    t010.Close()
                    dsDefault.CloseConnection(pr_default)
                    Throw New UnitOfMeasureForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "UnitOfMeasure"))
                End If
            End If
            rowProduct.Item("UnitOfMeasureDescription") = dsDefault.Db.GetString(t010, 0) 'Update empty field
            t010.Close()
            dsDefault.CloseConnection(pr_default)
        Else
            ' Last optional reference; a null UnitOfMeasureID clears its description.
            rowProduct.Item("UnitOfMeasureDescription") = "" 'Update empty fields
        End If
    End Sub

#End Region

#Region "Check integrity errors"

    ''' <summary>
    ''' Check all Referential Integrity-like errors
    ''' </summary>
    Private Sub CheckIntegrityErrorsProduct()
        Dim pr_default As ReadOnlyConnection
        Dim lcombo1 As ReadOnlyCommand
        Dim t010 As System.Data.IDataReader
        ' Checks that the row's CyhperType value exists as a key in the Cypher table. The selected
        ' column is the key itself, because only the row's existence matters here.
        pr_default = dsDefault.GetReadOnlyConnection
        lcombo1 = pr_default.GetCommand("SELECT [CyhperType] FROM [Cypher] (NOLOCK) WHERE [CyhperType] = @CyhperType ", False)
        If lcombo1.IDbCommand.Parameters.Count = 0 Then
            ' A VarChar of length 20 for the string key. Unlike the ID lookups, there is no null
            ' test or zero exemption before the query.
            lcombo1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CyhperType", System.Data.SqlDbType.VarChar, 20))
        End If
        ' The value is bound straight from the row's CyhperType column.
        lcombo1.SetParameter(0, rowProduct.Item("CyhperType"))
        t010 = lcombo1.FetchData
        If Not (lcombo1.HasMoreRows) Then
            'No matching record
            t010.Close()
            ' With no match, the reader and connection are released, then
            ' CypherForeignKeyNotFoundException is thrown with "inex" formatted with "Cypher".
            dsDefault.CloseConnection(pr_default)
            Throw New CypherForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Cypher"))
        End If
        ' On a match nothing is written to the row; the reader is only closed and the connection
        ' returned.
        t010.Close()
        dsDefault.CloseConnection(pr_default)

        Throw New ForeignKeyNotFoundException(resourceManager.GetString("refinterror"))
    End Sub

#End Region

#Region "DB Access"

    ''' <summary>
    '''  Fetches a ProductRow from the datastore.
    ''' </summary>
    Private Sub GetByPrimaryKey()

        Dim pr2 As ReadOnlyConnection
        Dim P00002 As ReadOnlyCommand
        Dim t011 As System.Data.IDataReader

        ' Reads the full Product record for the row's current ProductID and copies it into
        ' rowProduct.
        pr2 = dsDefault.GetReadOnlyConnection
        ' The column order in this SELECT fixes the ordinals used below: ProductID is 0, the three
        ' flags and ProductWeight fill 1 to 4, PriceLvl1 to PriceLvl30 are 5 to 34, and the
        ' reference IDs end with UnitOfMeasureID at 62. Inserting or moving a column shifts every
        ' later ordinal.
        P00002 = pr2.GetCommand("SELECT [ProductID], [ProductTax], [ProductInactive], [ProductWeightBased], [ProductWeight], [PriceLvl1], [PriceLvl2], [PriceLvl3], [PriceLvl4], [PriceLvl5], [PriceLvl6], [PriceLvl7], [PriceLvl8], [PriceLvl9], [PriceLvl10], [PriceLvl11], [PriceLvl12], [PriceLvl13], [PriceLvl14], [PriceLvl15], [PriceLvl16], [PriceLvl17], [PriceLvl18], [PriceLvl19], [PriceLvl20], [PriceLvl21], [PriceLvl22], [PriceLvl23], [PriceLvl24], [PriceLvl25], [PriceLvl26], [PriceLvl27], [PriceLvl28], [PriceLvl29], [PriceLvl30], [ProductPLUCode], [ProductEANBarcode], [ProductAccountingCode], [ProductCustomerCode], [ProductDescription], [ProductBrandName], [ProductTypeOrder], [ProductCost], [ProductPrice], [ProductOrderWarn], [ProductCustomText1], [ProductCustomText2], [ProductCustomText3], [ProductCustomText4], [ProductCustomText5], [ProductReplacementCode1], [ProductReplacementCode2], [ProductCurrentQTY], [ProductCurrentWeight], [ProductTypeID], [ProductPackagingID], [CompanyTypeID], [CyhperType], [ProductLocationID], [ProductAreaID], [SpecieCode], [ProductGroupID], [UnitOfMeasureID] FROM [Product] (NOLOCK) WHERE [ProductID] = @ProductID ", False)
        If P00002.IDbCommand.Parameters.Count = 0 Then
            P00002.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductID", System.Data.SqlDbType.Int))
        End If
        ' The key comes from the row itself, so ProductID must be filled before this call.
        P00002.SetParameter(0, rowProduct.Item("ProductID"))
        t011 = P00002.FetchData
        If P00002.HasMoreRows Then
            ' Marks that every column below was copied from the database into the row.
            RcdFound1 = 1
            rowProduct.Item("ProductID") = dsDefault.Db.GetInt32(t011, 0) 'Primary Key
            rowProduct.Item("ProductTax") = dsDefault.Db.GetBoolean(t011, 1) 'Non partecipating key
            rowProduct.Item("ProductInactive") = dsDefault.Db.GetBoolean(t011, 2) 'Non partecipating key
            rowProduct.Item("ProductWeightBased") = dsDefault.Db.GetBoolean(t011, 3) 'Non partecipating key
            rowProduct.Item("ProductWeight") = dsDefault.Db.GetDecimal(t011, 4) 'Non partecipating key
            ' PriceLvlN sits at ordinal N + 4, for example PriceLvl1 at 5 and PriceLvl30 at 34;
            ' each Db getter must match its column's type.
            rowProduct.Item("PriceLvl1") = dsDefault.Db.GetDecimal(t011, 5) 'Non partecipating key
            rowProduct.Item("PriceLvl2") = dsDefault.Db.GetDecimal(t011, 6) 'Non partecipating key
            rowProduct.Item("PriceLvl3") = dsDefault.Db.GetDecimal(t011, 7) 'Non partecipating key
            rowProduct.Item("PriceLvl4") = dsDefault.Db.GetDecimal(t011, 8) 'Non partecipating key
            rowProduct.Item("PriceLvl5") = dsDefault.Db.GetDecimal(t011, 9) 'Non partecipating key
            rowProduct.Item("PriceLvl6") = dsDefault.Db.GetDecimal(t011, 10) 'Non partecipating key
            rowProduct.Item("PriceLvl7") = dsDefault.Db.GetDecimal(t011, 11) 'Non partecipating key
            rowProduct.Item("PriceLvl8") = dsDefault.Db.GetDecimal(t011, 12) 'Non partecipating key
            rowProduct.Item("PriceLvl9") = dsDefault.Db.GetDecimal(t011, 13) 'Non partecipating key
            rowProduct.Item("PriceLvl10") = dsDefault.Db.GetDecimal(t011, 14) 'Non partecipating key
            rowProduct.Item("PriceLvl11") = dsDefault.Db.GetDecimal(t011, 15) 'Non partecipating key
            rowProduct.Item("PriceLvl12") = dsDefault.Db.GetDecimal(t011, 16) 'Non partecipating key
            rowProduct.Item("PriceLvl13") = dsDefault.Db.GetDecimal(t011, 17) 'Non partecipating key
            rowProduct.Item("PriceLvl14") = dsDefault.Db.GetDecimal(t011, 18) 'Non partecipating key
            rowProduct.Item("PriceLvl15") = dsDefault.Db.GetDecimal(t011, 19) 'Non partecipating key
            rowProduct.Item("PriceLvl16") = dsDefault.Db.GetDecimal(t011, 20) 'Non partecipating key
            rowProduct.Item("PriceLvl17") = dsDefault.Db.GetDecimal(t011, 21) 'Non partecipating key
            rowProduct.Item("PriceLvl18") = dsDefault.Db.GetDecimal(t011, 22) 'Non partecipating key
            rowProduct.Item("PriceLvl19") = dsDefault.Db.GetDecimal(t011, 23) 'Non partecipating key
            rowProduct.Item("PriceLvl20") = dsDefault.Db.GetDecimal(t011, 24) 'Non partecipating key
            rowProduct.Item("PriceLvl21") = dsDefault.Db.GetDecimal(t011, 25) 'Non partecipating key
            rowProduct.Item("PriceLvl22") = dsDefault.Db.GetDecimal(t011, 26) 'Non partecipating key
            rowProduct.Item("PriceLvl23") = dsDefault.Db.GetDecimal(t011, 27) 'Non partecipating key
            rowProduct.Item("PriceLvl24") = dsDefault.Db.GetDecimal(t011, 28) 'Non partecipating key
            rowProduct.Item("PriceLvl25") = dsDefault.Db.GetDecimal(t011, 29) 'Non partecipating key
            rowProduct.Item("PriceLvl26") = dsDefault.Db.GetDecimal(t011, 30) 'Non partecipating key
            rowProduct.Item("PriceLvl27") = dsDefault.Db.GetDecimal(t011, 31) 'Non partecipating key
            rowProduct.Item("PriceLvl28") = dsDefault.Db.GetDecimal(t011, 32) 'Non partecipating key
            rowProduct.Item("PriceLvl29") = dsDefault.Db.GetDecimal(t011, 33) 'Non partecipating key
            rowProduct.Item("PriceLvl30") = dsDefault.Db.GetDecimal(t011, 34) 'Non partecipating key
            rowProduct.Item("ProductPLUCode") = dsDefault.Db.GetString(t011, 35) 'Non partecipating key
            ' The EAN barcode is read as a 64-bit integer rather than a string, so no leading
            ' zeros are kept.
            rowProduct.Item("ProductEANBarcode") = dsDefault.Db.GetInt64(t011, 36) 'Non partecipating key
            rowProduct.Item("ProductAccountingCode") = dsDefault.Db.GetString(t011, 37) 'Non partecipating key
            rowProduct.Item("ProductCustomerCode") = dsDefault.Db.GetString(t011, 38) 'Non partecipating key
            rowProduct.Item("ProductDescription") = dsDefault.Db.GetString(t011, 39) 'Non partecipating key
            rowProduct.Item("ProductBrandName") = dsDefault.Db.GetString(t011, 40) 'Non partecipating key
            rowProduct.Item("ProductTypeOrder") = dsDefault.Db.GetString(t011, 41) 'Non partecipating key
            rowProduct.Item("ProductCost") = dsDefault.Db.GetDecimal(t011, 42) 'Non partecipating key
            rowProduct.Item("ProductPrice") = dsDefault.Db.GetDecimal(t011, 43) 'Non partecipating key
            rowProduct.Item("ProductOrderWarn") = dsDefault.Db.GetBoolean(t011, 44) 'Non partecipating key
            rowProduct.Item("ProductCustomText1") = dsDefault.Db.GetString(t011, 45) 'Non partecipating key
            rowProduct.Item("ProductCustomText2") = dsDefault.Db.GetString(t011, 46) 'Non partecipating key
            rowProduct.Item("ProductCustomText3") = dsDefault.Db.GetString(t011, 47) 'Non partecipating key
            rowProduct.Item("ProductCustomText4") = dsDefault.Db.GetString(t011, 48) 'Non partecipating key
            rowProduct.Item("ProductCustomText5") = dsDefault.Db.GetString(t011, 49) 'Non partecipating key
            rowProduct.Item("ProductReplacementCode1") = dsDefault.Db.GetString(t011, 50) 'Non partecipating key
            rowProduct.Item("ProductReplacementCode2") = dsDefault.Db.GetString(t011, 51) 'Non partecipating key
            rowProduct.Item("ProductCurrentQTY") = dsDefault.Db.GetDecimal(t011, 52) 'Non partecipating key
            rowProduct.Item("ProductCurrentWeight") = dsDefault.Db.GetDecimal(t011, 53) 'Non partecipating key
            ' The reference IDs are only copied here with no existence check; in the code shown,
            ' CheckExtendedTableProduct is where they are looked up.
            rowProduct.Item("ProductTypeID") = dsDefault.Db.GetInt32(t011, 54) 'Non partecipating key
            rowProduct.Item("ProductPackagingID") = dsDefault.Db.GetInt32(t011, 55) 'Non partecipating key
            ' CompanyTypeID and SpecieCode (ordinal 60) are 16-bit, matching the SmallInt
            ' parameters of their lookups; the other IDs are 32-bit.
            rowProduct.Item("CompanyTypeID") = dsDefault.Db.GetInt16(t011, 56) 'Non partecipating key
            rowProduct.Item("CyhperType") = dsDefault.Db.GetString(t011, 57) 'Non partecipating key
            rowProduct.Item("ProductLocationID") = dsDefault.Db.GetInt32(t011, 58) 'Non partecipating key
            rowProduct.Item("ProductAreaID") = dsDefault.Db.GetInt32(t011, 59) 'Non partecipating key
            rowProduct.Item("SpecieCode") = dsDefault.Db.GetInt16(t011, 60) 'Non partecipating key
            rowProduct.Item("ProductGroupID") = dsDefault.Db.GetInt32(t011, 61) 'Non partecipating key
            rowProduct.Item("UnitOfMeasureID") = dsDefault.Db.GetInt32(t011, 62) 'Non partecipating key
            ' Gx_mode is saved, forced to Select for LoadProduct, then restored, so the mode the
            ' caller had set is in effect again once this method returns normally.
            sMode1 = Gx_mode
            Gx_mode = StatementType.Select
            LoadProduct() 'Load the row
            Gx_mode = sMode1
        Else
            ' With no matching Product row, RcdFound1 becomes 0 and rowProduct is left as it was,
            ' ProductID included.
            RcdFound1 = 0
        End If
        ' The reader and connection are released on both the found and not-found paths.
        t011.Close()
        dsDefault.CloseConnection(pr2)
    End Sub

#End Region

End Class
