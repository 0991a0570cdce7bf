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
        ' lookup, which reuses pr_default and cmDefault after the CompanyType lookup has released
        ' them.
        Dim pr_default As ReadOnlyConnection
        Dim cmDefault As ReadOnlyCommand
        Dim connProductType As ReadOnlyConnection
        Dim cmProductType As ReadOnlyCommand
        Dim connProductPackaging As ReadOnlyConnection
        Dim cmProductPackaging As ReadOnlyCommand
        Dim connProductLocation As ReadOnlyConnection
        Dim cmProductLocation As ReadOnlyCommand
        Dim connProductArea As ReadOnlyConnection
        Dim cmProductArea As ReadOnlyCommand
        Dim connProductGroup As ReadOnlyConnection
        Dim cmProductGroup As ReadOnlyCommand
        Dim connSpecie As ReadOnlyConnection
        Dim cmSpecie As ReadOnlyCommand
        Dim readerCompanyType As System.Data.IDataReader
        Dim readerProductType As System.Data.IDataReader
        Dim readerProductPackaging As System.Data.IDataReader
        Dim readerProductLocation As System.Data.IDataReader
        Dim readerProductArea As System.Data.IDataReader
        Dim readerProductGroup As System.Data.IDataReader
        Dim readerSpecie As System.Data.IDataReader
        Dim readerUnitOfMeasure As System.Data.IDataReader

        ' Optional references (company type, location, area, group, specie, unit of measure) are
        ' queried only when their ID is set; a null ID skips the query and clears the matching
        ' description to an empty string instead.
        If Not (rowProduct.IsCompanyTypeIDNull) Then
            pr_default = dsDefault.GetReadOnlyConnection
            ' One query both proves the referenced row exists and returns the description copied
            ' into the product row, so a single round trip does both jobs.
            cmDefault = pr_default.GetCommand("SELECT [CompanyTypeDesc] FROM [CompanyType] (NOLOCK) WHERE [CompanyTypeID] = @CompanyTypeID ", False)
            ' The parameter is added only when the command has none yet, so a command that already
            ' carries it gets no duplicate; SetParameter then fills it by position 0, the query's
            ' only parameter.
            If cmDefault.IDbCommand.Parameters.Count = 0 Then
                ' SmallInt matches CompanyTypeID being read with GetInt16 in GetByPrimaryKey; the
                ' Int parameters below match the IDs read there with GetInt32.
                cmDefault.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyTypeID", System.Data.SqlDbType.SmallInt))
            End If
            cmDefault.SetParameter(0, rowProduct.Item("CompanyTypeID"))
            readerCompanyType = cmDefault.FetchData
            ' HasMoreRows being false right after FetchData means the lookup found no row for the
            ' given ID.
            If Not (cmDefault.HasMoreRows) Then
                'No matching record
                If Not (0 = rowProduct.CompanyTypeID) Then
                    ' An ID of zero that matches no row is let through without an error, for
                    ' example CompanyTypeID 0 with no CompanyType row. Any other unmatched value,
                    ' such as 5, closes the reader and connection first and then throws, because
                    ' the throw leaves the method before the closing calls further down can run.
                    readerCompanyType.Close()
                    dsDefault.CloseConnection(pr_default)
                    ' The message is the "inex" text formatted with the invariant culture and the
                    ' table name, so the exception names the reference that failed.
                    Throw New CompanyTypeForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "CompanyType"))
                End If
            End If
            ' Column 0 is the only column selected, the description, and it overwrites whatever
            ' description the row held before.
            rowProduct.Item("CompanyTypeDesc") = dsDefault.Db.GetString(readerCompanyType, 0) 'Update empty field
            readerCompanyType.Close()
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
        connProductType = dsDefault.GetReadOnlyConnection
        cmProductType = connProductType.GetCommand("SELECT [ProductType] FROM [ProductType] (NOLOCK) WHERE [ProductTypeID] = @ProductTypeID ", False)
        If cmProductType.IDbCommand.Parameters.Count = 0 Then
            cmProductType.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductTypeID", System.Data.SqlDbType.Int))
        End If
        ' The value is bound exactly as the row holds it; unlike the optional references, there is
        ' no null branch before this query.
        cmProductType.SetParameter(0, rowProduct.Item("ProductTypeID"))
        readerProductType = cmProductType.FetchData
        If Not (cmProductType.HasMoreRows) Then
            'No matching record
            readerProductType.Close()
            ' Releasing the reader and connection before the throw keeps the error path from
            ' leaving the connection open.
            dsDefault.CloseConnection(connProductType)
            Throw New ProductTypeForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "ProductType"))
        End If
        ' On a match, the type name replaces the row's ProductType value, keeping it in step with
        ' ProductTypeID.
        rowProduct.Item("ProductType") = dsDefault.Db.GetString(readerProductType, 0) 'Update empty field
        readerProductType.Close()
        dsDefault.CloseConnection(connProductType)

        ' Same pattern as the product type lookup, here for packaging: required, with no null
        ' branch and no zero exemption.
        connProductPackaging = dsDefault.GetReadOnlyConnection
        cmProductPackaging = connProductPackaging.GetCommand("SELECT [ProductPackaging] FROM [ProductPackaging] (NOLOCK) WHERE [ProductPackagingID] = @ProductPackagingID ", False)
        If cmProductPackaging.IDbCommand.Parameters.Count = 0 Then
            cmProductPackaging.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductPackagingID", System.Data.SqlDbType.Int))
        End If
        cmProductPackaging.SetParameter(0, rowProduct.Item("ProductPackagingID"))
        readerProductPackaging = cmProductPackaging.FetchData
        If Not (cmProductPackaging.HasMoreRows) Then
            'No matching record
            readerProductPackaging.Close()
            dsDefault.CloseConnection(connProductPackaging)
            Throw New ProductPackagingForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "ProductPackaging"))
        End If
        ' Column 0 is the packaging name, written into the row's ProductPackaging field.
        rowProduct.Item("ProductPackaging") = dsDefault.Db.GetString(readerProductPackaging, 0) 'Update empty field
        readerProductPackaging.Close()
        dsDefault.CloseConnection(connProductPackaging)

        ' From here on, the lookups follow the CompanyType pattern: a null ID clears the
        ' description, an unmatched zero passes, and an unmatched nonzero value throws after
        ' releasing the reader and connection.
        If Not (rowProduct.IsProductLocationIDNull) Then
            connProductLocation = dsDefault.GetReadOnlyConnection
            cmProductLocation = connProductLocation.GetCommand("SELECT [ProductLocationDescription] FROM [ProductLocation] (NOLOCK) WHERE [ProductLocationID] = @ProductLocationID ", False)
            If cmProductLocation.IDbCommand.Parameters.Count = 0 Then
                cmProductLocation.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductLocationID", System.Data.SqlDbType.Int))
            End If
            cmProductLocation.SetParameter(0, rowProduct.Item("ProductLocationID"))
            readerProductLocation = cmProductLocation.FetchData
            If Not (cmProductLocation.HasMoreRows) Then
                'No matching record
                If Not (0 = rowProduct.ProductLocationID) Then
                    ' For example, ProductLocationID 12 with no ProductLocation row ends here with
                    ' ProductLocationForeignKeyNotFoundException, while ProductLocationID 0 with
                    ' no row goes on to the description read.
                    readerProductLocation.Close()
                    dsDefault.CloseConnection(connProductLocation)
                    Throw New ProductLocationForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "ProductLocation"))
                End If
            End If
            ' Each lookup writes only its own description column; when several references fail,
            ' the first failing block in this order decides which exception is thrown.
            rowProduct.Item("ProductLocationDescription") = dsDefault.Db.GetString(readerProductLocation, 0) 'Update empty field
            readerProductLocation.Close()
            dsDefault.CloseConnection(connProductLocation)
        Else
            rowProduct.Item("ProductLocationDescription") = "" 'Update empty fields
        End If

        ' The area description is written only after the existence check has passed or the ID was
        ' zero.
        If Not (rowProduct.IsProductAreaIDNull) Then
            connProductArea = dsDefault.GetReadOnlyConnection
            cmProductArea = connProductArea.GetCommand("SELECT [ProductAreaDescription] FROM [ProductArea] (NOLOCK) WHERE [ProductAreaID] = @ProductAreaID ", False)
            If cmProductArea.IDbCommand.Parameters.Count = 0 Then
                cmProductArea.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductAreaID", System.Data.SqlDbType.Int))
            End If
            cmProductArea.SetParameter(0, rowProduct.Item("ProductAreaID"))
            readerProductArea = cmProductArea.FetchData
            If Not (cmProductArea.HasMoreRows) Then
                'No matching record
                If Not (0 = rowProduct.ProductAreaID) Then
                    readerProductArea.Close()
                    dsDefault.CloseConnection(connProductArea)
                    Throw New ProductAreaForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "ProductArea"))
                End If
            End If
            rowProduct.Item("ProductAreaDescription") = dsDefault.Db.GetString(readerProductArea, 0) 'Update empty field
            readerProductArea.Close()
            dsDefault.CloseConnection(connProductArea)
        Else
            ' A null ProductAreaID gives an empty ProductAreaDescription without touching the
            ' database.
            rowProduct.Item("ProductAreaDescription") = "" 'Update empty fields
        End If

        If Not (rowProduct.IsProductGroupIDNull) Then
            connProductGroup = dsDefault.GetReadOnlyConnection
            cmProductGroup = connProductGroup.GetCommand("SELECT [ProductGroupDescription] FROM [ProductGroup] (NOLOCK) WHERE [ProductGroupID] = @ProductGroupID ", False)
            If cmProductGroup.IDbCommand.Parameters.Count = 0 Then
                cmProductGroup.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductGroupID", System.Data.SqlDbType.Int))
            End If
            cmProductGroup.SetParameter(0, rowProduct.Item("ProductGroupID"))
            readerProductGroup = cmProductGroup.FetchData
            If Not (cmProductGroup.HasMoreRows) Then
                'No matching record
                If Not (0 = rowProduct.ProductGroupID) Then
                    ' Group IDs other than zero that match nothing stop the whole check here; the
                    ' specie and unit-of-measure blocks are not reached.
                    readerProductGroup.Close()
                    dsDefault.CloseConnection(connProductGroup)
                    Throw New ProductGroupForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "ProductGroup"))
                End If
            End If
            rowProduct.Item("ProductGroupDescription") = dsDefault.Db.GetString(readerProductGroup, 0) 'Update empty field
            readerProductGroup.Close()
            dsDefault.CloseConnection(connProductGroup)
        Else
            rowProduct.Item("ProductGroupDescription") = "" 'Update empty fields
        End If

        If Not (rowProduct.IsSpecieCodeNull) Then
            connSpecie = dsDefault.GetReadOnlyConnection
            cmSpecie = connSpecie.GetCommand("SELECT [SpecieDescription] FROM [Specie] (NOLOCK) WHERE [SpecieCode] = @SpecieCode ", False)
            If cmSpecie.IDbCommand.Parameters.Count = 0 Then
                ' The specie lookup is keyed by SpecieCode as a SmallInt, matching its GetInt16
                ' read in GetByPrimaryKey, rather than by an Int ID column.
                cmSpecie.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@SpecieCode", System.Data.SqlDbType.SmallInt))
            End If
            cmSpecie.SetParameter(0, rowProduct.Item("SpecieCode"))
            readerSpecie = cmSpecie.FetchData
            If Not (cmSpecie.HasMoreRows) Then
                'No matching record
                If Not (0 = rowProduct.SpecieCode) Then
                    readerSpecie.Close()
                    dsDefault.CloseConnection(connSpecie)
                    Throw New SpecieForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Specie"))
                End If
            End If
            rowProduct.Item("SpecieDescription") = dsDefault.Db.GetString(readerSpecie, 0) 'Update empty field
            readerSpecie.Close()
            dsDefault.CloseConnection(connSpecie)
        Else
            ' A null SpecieCode clears SpecieDescription, the same way the other optional
            ' references are handled.
            rowProduct.Item("SpecieDescription") = "" 'Update empty fields
        End If

        If Not (rowProduct.IsUnitOfMeasureIDNull) Then
            ' pr_default is reassigned here. Its earlier connection was already handed back at the
            ' end of the CompanyType block, or never opened when CompanyTypeID was null.
            pr_default = dsDefault.GetReadOnlyConnection
            cmDefault = pr_default.GetCommand("SELECT [UnitOfMeasureDescription] FROM [UnitOfMeasure] (NOLOCK) WHERE [UnitOfMeasureID] = @UnitOfMeasureID ", False)
            If cmDefault.IDbCommand.Parameters.Count = 0 Then
                cmDefault.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@UnitOfMeasureID", System.Data.SqlDbType.Int))
            End If
            cmDefault.SetParameter(0, rowProduct.Item("UnitOfMeasureID"))
            readerUnitOfMeasure = cmDefault.FetchData
            If Not (cmDefault.HasMoreRows) Then
                'No matching record
                If Not (0 = rowProduct.UnitOfMeasureID) Then
                    ' Because pr_default was reassigned, this closes the unit-of-measure
                    ' connection, not the company-type one.
                    readerUnitOfMeasure.Close()
                    dsDefault.CloseConnection(pr_default)
                    Throw New UnitOfMeasureForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "UnitOfMeasure"))
                End If
            End If
            rowProduct.Item("UnitOfMeasureDescription") = dsDefault.Db.GetString(readerUnitOfMeasure, 0) 'Update empty field
            readerUnitOfMeasure.Close()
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
        Dim connCypher As ReadOnlyConnection
        Dim cmCypher As ReadOnlyCommand
        Dim readerCypher As System.Data.IDataReader
        ' Checks that the row's CyhperType value exists as a key in the Cypher table. The selected
        ' column is the key itself, because only the row's existence matters here.
        connCypher = dsDefault.GetReadOnlyConnection
        cmCypher = connCypher.GetCommand("SELECT [CyhperType] FROM [Cypher] (NOLOCK) WHERE [CyhperType] = @CyhperType ", False)
        If cmCypher.IDbCommand.Parameters.Count = 0 Then
            ' A VarChar of length 20 for the string key. Unlike the ID lookups, there is no null
            ' test or zero exemption before the query.
            cmCypher.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CyhperType", System.Data.SqlDbType.VarChar, 20))
        End If
        ' The value is bound straight from the row's CyhperType column.
        cmCypher.SetParameter(0, rowProduct.Item("CyhperType"))
        readerCypher = cmCypher.FetchData
        If Not (cmCypher.HasMoreRows) Then
            'No matching record
            readerCypher.Close()
            ' With no match, the reader and connection are released, then
            ' CypherForeignKeyNotFoundException is thrown with "inex" formatted with "Cypher".
            dsDefault.CloseConnection(connCypher)
            Throw New CypherForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Cypher"))
        End If
        ' On a match nothing is written to the row; the reader is only closed and the connection
        ' returned.
        readerCypher.Close()
        dsDefault.CloseConnection(connCypher)

        Throw New ForeignKeyNotFoundException(resourceManager.GetString("refinterror"))
    End Sub

#End Region

#Region "DB Access"

    ''' <summary>
    '''  Fetches a ProductRow from the datastore.
    ''' </summary>
    Private Sub GetByPrimaryKey()

        Dim connProduct As ReadOnlyConnection
        Dim cmProduct As ReadOnlyCommand
        Dim readerProduct As System.Data.IDataReader

        ' Reads the full Product record for the row's current ProductID and copies it into
        ' rowProduct.
        connProduct = dsDefault.GetReadOnlyConnection
        ' The column order in this SELECT fixes the ordinals used below: ProductID is 0, the three
        ' flags and ProductWeight fill 1 to 4, PriceLvl1 to PriceLvl30 are 5 to 34, and the
        ' reference IDs end with UnitOfMeasureID at 62. Inserting or moving a column shifts every
        ' later ordinal.
        cmProduct = connProduct.GetCommand("SELECT [ProductID], [ProductTax], [ProductInactive], [ProductWeightBased], [ProductWeight], [PriceLvl1], [PriceLvl2], [PriceLvl3], [PriceLvl4], [PriceLvl5], [PriceLvl6], [PriceLvl7], [PriceLvl8], [PriceLvl9], [PriceLvl10], [PriceLvl11], [PriceLvl12], [PriceLvl13], [PriceLvl14], [PriceLvl15], [PriceLvl16], [PriceLvl17], [PriceLvl18], [PriceLvl19], [PriceLvl20], [PriceLvl21], [PriceLvl22], [PriceLvl23], [PriceLvl24], [PriceLvl25], [PriceLvl26], [PriceLvl27], [PriceLvl28], [PriceLvl29], [PriceLvl30], [ProductPLUCode], [ProductEANBarcode], [ProductAccountingCode], [ProductCustomerCode], [ProductDescription], [ProductBrandName], [ProductTypeOrder], [ProductCost], [ProductPrice], [ProductOrderWarn], [ProductCustomText1], [ProductCustomText2], [ProductCustomText3], [ProductCustomText4], [ProductCustomText5], [ProductReplacementCode1], [ProductReplacementCode2], [ProductCurrentQTY], [ProductCurrentWeight], [ProductTypeID], [ProductPackagingID], [CompanyTypeID], [CyhperType], [ProductLocationID], [ProductAreaID], [SpecieCode], [ProductGroupID], [UnitOfMeasureID] FROM [Product] (NOLOCK) WHERE [ProductID] = @ProductID ", False)
        If cmProduct.IDbCommand.Parameters.Count = 0 Then
            cmProduct.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductID", System.Data.SqlDbType.Int))
        End If
        ' The key comes from the row itself, so ProductID must be filled before this call.
        cmProduct.SetParameter(0, rowProduct.Item("ProductID"))
        readerProduct = cmProduct.FetchData
        If cmProduct.HasMoreRows Then
            ' Marks that every column below was copied from the database into the row.
            RcdFound1 = 1
            rowProduct.Item("ProductID") = dsDefault.Db.GetInt32(readerProduct, 0) 'Primary Key
            rowProduct.Item("ProductTax") = dsDefault.Db.GetBoolean(readerProduct, 1) 'Non partecipating key
            rowProduct.Item("ProductInactive") = dsDefault.Db.GetBoolean(readerProduct, 2) 'Non partecipating key
            rowProduct.Item("ProductWeightBased") = dsDefault.Db.GetBoolean(readerProduct, 3) 'Non partecipating key
            rowProduct.Item("ProductWeight") = dsDefault.Db.GetDecimal(readerProduct, 4) 'Non partecipating key
            ' PriceLvlN sits at ordinal N + 4, for example PriceLvl1 at 5 and PriceLvl30 at 34;
            ' each Db getter must match its column's type.
            rowProduct.Item("PriceLvl1") = dsDefault.Db.GetDecimal(readerProduct, 5) 'Non partecipating key
            rowProduct.Item("PriceLvl2") = dsDefault.Db.GetDecimal(readerProduct, 6) 'Non partecipating key
            rowProduct.Item("PriceLvl3") = dsDefault.Db.GetDecimal(readerProduct, 7) 'Non partecipating key
            rowProduct.Item("PriceLvl4") = dsDefault.Db.GetDecimal(readerProduct, 8) 'Non partecipating key
            rowProduct.Item("PriceLvl5") = dsDefault.Db.GetDecimal(readerProduct, 9) 'Non partecipating key
            rowProduct.Item("PriceLvl6") = dsDefault.Db.GetDecimal(readerProduct, 10) 'Non partecipating key
            rowProduct.Item("PriceLvl7") = dsDefault.Db.GetDecimal(readerProduct, 11) 'Non partecipating key
            rowProduct.Item("PriceLvl8") = dsDefault.Db.GetDecimal(readerProduct, 12) 'Non partecipating key
            rowProduct.Item("PriceLvl9") = dsDefault.Db.GetDecimal(readerProduct, 13) 'Non partecipating key
            rowProduct.Item("PriceLvl10") = dsDefault.Db.GetDecimal(readerProduct, 14) 'Non partecipating key
            rowProduct.Item("PriceLvl11") = dsDefault.Db.GetDecimal(readerProduct, 15) 'Non partecipating key
            rowProduct.Item("PriceLvl12") = dsDefault.Db.GetDecimal(readerProduct, 16) 'Non partecipating key
            rowProduct.Item("PriceLvl13") = dsDefault.Db.GetDecimal(readerProduct, 17) 'Non partecipating key
            rowProduct.Item("PriceLvl14") = dsDefault.Db.GetDecimal(readerProduct, 18) 'Non partecipating key
            rowProduct.Item("PriceLvl15") = dsDefault.Db.GetDecimal(readerProduct, 19) 'Non partecipating key
            rowProduct.Item("PriceLvl16") = dsDefault.Db.GetDecimal(readerProduct, 20) 'Non partecipating key
            rowProduct.Item("PriceLvl17") = dsDefault.Db.GetDecimal(readerProduct, 21) 'Non partecipating key
            rowProduct.Item("PriceLvl18") = dsDefault.Db.GetDecimal(readerProduct, 22) 'Non partecipating key
            rowProduct.Item("PriceLvl19") = dsDefault.Db.GetDecimal(readerProduct, 23) 'Non partecipating key
            rowProduct.Item("PriceLvl20") = dsDefault.Db.GetDecimal(readerProduct, 24) 'Non partecipating key
            rowProduct.Item("PriceLvl21") = dsDefault.Db.GetDecimal(readerProduct, 25) 'Non partecipating key
            rowProduct.Item("PriceLvl22") = dsDefault.Db.GetDecimal(readerProduct, 26) 'Non partecipating key
            rowProduct.Item("PriceLvl23") = dsDefault.Db.GetDecimal(readerProduct, 27) 'Non partecipating key
            rowProduct.Item("PriceLvl24") = dsDefault.Db.GetDecimal(readerProduct, 28) 'Non partecipating key
            rowProduct.Item("PriceLvl25") = dsDefault.Db.GetDecimal(readerProduct, 29) 'Non partecipating key
            rowProduct.Item("PriceLvl26") = dsDefault.Db.GetDecimal(readerProduct, 30) 'Non partecipating key
            rowProduct.Item("PriceLvl27") = dsDefault.Db.GetDecimal(readerProduct, 31) 'Non partecipating key
            rowProduct.Item("PriceLvl28") = dsDefault.Db.GetDecimal(readerProduct, 32) 'Non partecipating key
            rowProduct.Item("PriceLvl29") = dsDefault.Db.GetDecimal(readerProduct, 33) 'Non partecipating key
            rowProduct.Item("PriceLvl30") = dsDefault.Db.GetDecimal(readerProduct, 34) 'Non partecipating key
            rowProduct.Item("ProductPLUCode") = dsDefault.Db.GetString(readerProduct, 35) 'Non partecipating key
            ' The EAN barcode is read as a 64-bit integer rather than a string, so no leading
            ' zeros are kept.
            rowProduct.Item("ProductEANBarcode") = dsDefault.Db.GetInt64(readerProduct, 36) 'Non partecipating key
            rowProduct.Item("ProductAccountingCode") = dsDefault.Db.GetString(readerProduct, 37) 'Non partecipating key
            rowProduct.Item("ProductCustomerCode") = dsDefault.Db.GetString(readerProduct, 38) 'Non partecipating key
            rowProduct.Item("ProductDescription") = dsDefault.Db.GetString(readerProduct, 39) 'Non partecipating key
            rowProduct.Item("ProductBrandName") = dsDefault.Db.GetString(readerProduct, 40) 'Non partecipating key
            rowProduct.Item("ProductTypeOrder") = dsDefault.Db.GetString(readerProduct, 41) 'Non partecipating key
            rowProduct.Item("ProductCost") = dsDefault.Db.GetDecimal(readerProduct, 42) 'Non partecipating key
            rowProduct.Item("ProductPrice") = dsDefault.Db.GetDecimal(readerProduct, 43) 'Non partecipating key
            rowProduct.Item("ProductOrderWarn") = dsDefault.Db.GetBoolean(readerProduct, 44) 'Non partecipating key
            rowProduct.Item("ProductCustomText1") = dsDefault.Db.GetString(readerProduct, 45) 'Non partecipating key
            rowProduct.Item("ProductCustomText2") = dsDefault.Db.GetString(readerProduct, 46) 'Non partecipating key
            rowProduct.Item("ProductCustomText3") = dsDefault.Db.GetString(readerProduct, 47) 'Non partecipating key
            rowProduct.Item("ProductCustomText4") = dsDefault.Db.GetString(readerProduct, 48) 'Non partecipating key
            rowProduct.Item("ProductCustomText5") = dsDefault.Db.GetString(readerProduct, 49) 'Non partecipating key
            rowProduct.Item("ProductReplacementCode1") = dsDefault.Db.GetString(readerProduct, 50) 'Non partecipating key
            rowProduct.Item("ProductReplacementCode2") = dsDefault.Db.GetString(readerProduct, 51) 'Non partecipating key
            rowProduct.Item("ProductCurrentQTY") = dsDefault.Db.GetDecimal(readerProduct, 52) 'Non partecipating key
            rowProduct.Item("ProductCurrentWeight") = dsDefault.Db.GetDecimal(readerProduct, 53) 'Non partecipating key
            ' The reference IDs are only copied here with no existence check; in the code shown,
            ' CheckExtendedTableProduct is where they are looked up.
            rowProduct.Item("ProductTypeID") = dsDefault.Db.GetInt32(readerProduct, 54) 'Non partecipating key
            rowProduct.Item("ProductPackagingID") = dsDefault.Db.GetInt32(readerProduct, 55) 'Non partecipating key
            ' CompanyTypeID and SpecieCode (ordinal 60) are 16-bit, matching the SmallInt
            ' parameters of their lookups; the other IDs are 32-bit.
            rowProduct.Item("CompanyTypeID") = dsDefault.Db.GetInt16(readerProduct, 56) 'Non partecipating key
            rowProduct.Item("CyhperType") = dsDefault.Db.GetString(readerProduct, 57) 'Non partecipating key
            rowProduct.Item("ProductLocationID") = dsDefault.Db.GetInt32(readerProduct, 58) 'Non partecipating key
            rowProduct.Item("ProductAreaID") = dsDefault.Db.GetInt32(readerProduct, 59) 'Non partecipating key
            rowProduct.Item("SpecieCode") = dsDefault.Db.GetInt16(readerProduct, 60) 'Non partecipating key
            rowProduct.Item("ProductGroupID") = dsDefault.Db.GetInt32(readerProduct, 61) 'Non partecipating key
            rowProduct.Item("UnitOfMeasureID") = dsDefault.Db.GetInt32(readerProduct, 62) 'Non partecipating key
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
        readerProduct.Close()
        dsDefault.CloseConnection(connProduct)
    End Sub

#End Region

End Class
