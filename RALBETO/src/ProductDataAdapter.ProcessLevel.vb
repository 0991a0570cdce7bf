Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports SMS.Data
Imports Deklarit
Imports Deklarit.Data
Imports Deklarit.Utils

Partial Public Class ProductDataAdapter
    Inherits System.MarshalByRefObject
    Implements System.Data.IDataAdapter
    Implements RALBETO.IProductDataAdapter


    ''' <summary>
    ''' Refreshes the description columns of rowProduct from seven lookup tables, one query and one
    ''' connection per table, each reader closed and its connection released before the next lookup.
    ''' Nullable keys (company type, location, area, group, specie, unit of measure) are looked up
    ''' only when set; a null key blanks its description to "". ProductType and ProductPackaging are
    ''' always looked up, which matches the inner joins used by the scan. When a lookup finds no
    ''' row, its description column keeps whatever value it already had.
    ''' </summary>
    Private Sub OnDeleteControlsProduct()
        If Not (rowProduct.IsCompanyTypeIDNull()) Then
            Dim connProductGetCompanyTypeDesc As Deklarit.Data.ReadOnlyConnection
            connProductGetCompanyTypeDesc = dsDefault.GetReadOnlyConnection()
            Dim cmProductGetCompanyTypeDesc As Deklarit.Data.ReadOnlyCommand
            cmProductGetCompanyTypeDesc = connProductGetCompanyTypeDesc.GetCommand("SELECT [CompanyTypeDesc]" & _
            " FROM [CompanyType] (NOLOCK)" & _
            " WHERE [CompanyTypeID] = @CompanyTypeID ", _
            False)
            ' Adds the parameter only when the command has none, so a command that comes back with
            ' its parameters already in place is not given a duplicate; SetParameter then fills
            ' slot 0 by position.
            If cmProductGetCompanyTypeDesc.IDbCommand.Parameters.Count = 0 Then
                cmProductGetCompanyTypeDesc.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyTypeID", System.Data.SqlDbType.SmallInt))
            End If
            cmProductGetCompanyTypeDesc.SetParameter(0, rowProduct("CompanyTypeID"))
            Dim ProductGetCompanyTypeDesc As IDataReader
            ProductGetCompanyTypeDesc = cmProductGetCompanyTypeDesc.FetchData()
            ' Only the first row is read; the key is matched by equality, so at most one
            ' description is expected.
            If cmProductGetCompanyTypeDesc.HasMoreRows Then
                rowProduct("CompanyTypeDesc") = dsDefault.Db.GetString(ProductGetCompanyTypeDesc, 0)
            End If
            ProductGetCompanyTypeDesc.Close()
            dsDefault.CloseConnection(connProductGetCompanyTypeDesc)
        Else
            ' A product with no company type gets an empty description rather than a stale one
            ' from an earlier value.
            rowProduct("CompanyTypeDesc") = ""
        End If

        ' No null check here, unlike the optional lookups: ProductTypeID is always sent as the
        ' parameter.
        Dim connProductGetProductType As Deklarit.Data.ReadOnlyConnection
        connProductGetProductType = dsDefault.GetReadOnlyConnection()
        Dim cmProductGetProductType As Deklarit.Data.ReadOnlyCommand
        cmProductGetProductType = connProductGetProductType.GetCommand("SELECT [ProductType] " & _
        "FROM [ProductType] (NOLOCK) " & _
        "WHERE [ProductTypeID] = @ProductTypeID ", _
        False)
        If cmProductGetProductType.IDbCommand.Parameters.Count = 0 Then
            cmProductGetProductType.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductTypeID", System.Data.SqlDbType.Int))
        End If
        cmProductGetProductType.SetParameter(0, rowProduct("ProductTypeID"))
        Dim ProductGetProductType As IDataReader
        ProductGetProductType = cmProductGetProductType.FetchData()
        If cmProductGetProductType.HasMoreRows Then
            rowProduct("ProductType") = dsDefault.Db.GetString(ProductGetProductType, 0)
        End If
        ProductGetProductType.Close()
        dsDefault.CloseConnection(connProductGetProductType)

        ' Packaging is also looked up unconditionally, like product type.
        Dim connProductGetProductPackaging As Deklarit.Data.ReadOnlyConnection
        connProductGetProductPackaging = dsDefault.GetReadOnlyConnection()
        Dim cmProductGetProductPackaging As Deklarit.Data.ReadOnlyCommand
        cmProductGetProductPackaging = connProductGetProductPackaging.GetCommand("SELECT [ProductPackaging] " & _
        "FROM [ProductPackaging] (NOLOCK) " & _
        "WHERE [ProductPackagingID] = @ProductPackagingID ", _
        False)
        If cmProductGetProductPackaging.IDbCommand.Parameters.Count = 0 Then
            cmProductGetProductPackaging.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductPackagingID", System.Data.SqlDbType.Int))
        End If
        cmProductGetProductPackaging.SetParameter(0, rowProduct("ProductPackagingID"))
        Dim ProductGetProductPackaging As IDataReader
        ProductGetProductPackaging = cmProductGetProductPackaging.FetchData()
        If cmProductGetProductPackaging.HasMoreRows Then
            rowProduct("ProductPackaging") = dsDefault.Db.GetString(ProductGetProductPackaging, 0)
        End If
        ProductGetProductPackaging.Close()
        dsDefault.CloseConnection(connProductGetProductPackaging)

        ' Location, area, group, specie and unit of measure follow the same pattern: query when
        ' the key is set, otherwise clear the description.
        If Not (rowProduct.IsProductLocationIDNull()) Then
            Dim connProductGetProductLocation As Deklarit.Data.ReadOnlyConnection
            connProductGetProductLocation = dsDefault.GetReadOnlyConnection()
            Dim cmProductGetProductLocation As Deklarit.Data.ReadOnlyCommand
            cmProductGetProductLocation = connProductGetProductLocation.GetCommand("SELECT [ProductLocationDescription]" & _
            " FROM [ProductLocation] (NOLOCK)" & _
            " WHERE [ProductLocationID] = @ProductLocationID ", _
            False)
            If cmProductGetProductLocation.IDbCommand.Parameters.Count = 0 Then
                cmProductGetProductLocation.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductLocationID", System.Data.SqlDbType.Int))
            End If
            cmProductGetProductLocation.SetParameter(0, rowProduct("ProductLocationID"))
            Dim ProductGetProductLocation As IDataReader
            ProductGetProductLocation = cmProductGetProductLocation.FetchData()
            If cmProductGetProductLocation.HasMoreRows Then
                rowProduct("ProductLocationDescription") = dsDefault.Db.GetString(ProductGetProductLocation, 0)
            End If
            ProductGetProductLocation.Close()
            dsDefault.CloseConnection(connProductGetProductLocation)
        Else
            rowProduct("ProductLocationDescription") = ""
        End If

        If Not (rowProduct.IsProductAreaIDNull()) Then
            Dim connProductGetProductArea As Deklarit.Data.ReadOnlyConnection
            connProductGetProductArea = dsDefault.GetReadOnlyConnection()
            Dim cmProductGetProductArea As Deklarit.Data.ReadOnlyCommand
            cmProductGetProductArea = connProductGetProductArea.GetCommand("SELECT [ProductAreaDescription]" & _
            " FROM [ProductArea] (NOLOCK)" & _
            " WHERE [ProductAreaID] = @ProductAreaID ", _
            False)
            If cmProductGetProductArea.IDbCommand.Parameters.Count = 0 Then
                cmProductGetProductArea.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductAreaID", System.Data.SqlDbType.Int))
            End If
            cmProductGetProductArea.SetParameter(0, rowProduct("ProductAreaID"))
            Dim ProductGetProductArea As IDataReader
            ProductGetProductArea = cmProductGetProductArea.FetchData()
            If cmProductGetProductArea.HasMoreRows Then
                rowProduct("ProductAreaDescription") = dsDefault.Db.GetString(ProductGetProductArea, 0)
            End If
            ProductGetProductArea.Close()
            dsDefault.CloseConnection(connProductGetProductArea)
        Else
            rowProduct("ProductAreaDescription") = ""
        End If

        If Not (rowProduct.IsProductGroupIDNull()) Then
            Dim connProductGetProductGroup As Deklarit.Data.ReadOnlyConnection
            connProductGetProductGroup = dsDefault.GetReadOnlyConnection()
            Dim cmProductGetProductGroup As Deklarit.Data.ReadOnlyCommand
            cmProductGetProductGroup = connProductGetProductGroup.GetCommand("SELECT [ProductGroupDescription]" & _
            " FROM [ProductGroup] (NOLOCK)" & _
            " WHERE [ProductGroupID] = @ProductGroupID ", _
            False)
            If cmProductGetProductGroup.IDbCommand.Parameters.Count = 0 Then
                cmProductGetProductGroup.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductGroupID", System.Data.SqlDbType.Int))
            End If
            cmProductGetProductGroup.SetParameter(0, rowProduct("ProductGroupID"))
            Dim ProductGetProductGroup As IDataReader
            ProductGetProductGroup = cmProductGetProductGroup.FetchData()
            If cmProductGetProductGroup.HasMoreRows Then
                rowProduct("ProductGroupDescription") = dsDefault.Db.GetString(ProductGetProductGroup, 0)
            End If
            ProductGetProductGroup.Close()
            dsDefault.CloseConnection(connProductGetProductGroup)
        Else
            rowProduct("ProductGroupDescription") = ""
        End If

        If Not (rowProduct.IsSpecieCodeNull()) Then
            Dim connProductGetSpecie As Deklarit.Data.ReadOnlyConnection
            connProductGetSpecie = dsDefault.GetReadOnlyConnection()
            Dim cmProductGetSpecie As Deklarit.Data.ReadOnlyCommand
            cmProductGetSpecie = connProductGetSpecie.GetCommand("SELECT [SpecieDescription]" & _
            " FROM [Specie] (NOLOCK)" & _
            " WHERE [SpecieCode] = @SpecieCode ", _
            False)
            If cmProductGetSpecie.IDbCommand.Parameters.Count = 0 Then
                cmProductGetSpecie.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@SpecieCode", System.Data.SqlDbType.SmallInt))
            End If
            cmProductGetSpecie.SetParameter(0, rowProduct("SpecieCode"))
            Dim ProductGetSpecie As IDataReader
            ProductGetSpecie = cmProductGetSpecie.FetchData()
            If cmProductGetSpecie.HasMoreRows Then
                rowProduct("SpecieDescription") = dsDefault.Db.GetString(ProductGetSpecie, 0)
            End If
            ProductGetSpecie.Close()
            dsDefault.CloseConnection(connProductGetSpecie)
        Else
            rowProduct("SpecieDescription") = ""
        End If

        ' This description is the same value the scan's join on UnitOfMeasure returns as
        ' T9.UnitOfMeasureDescription.
        If Not (rowProduct.IsUnitOfMeasureIDNull()) Then
            Dim connProductGetUnitOfMeasure As Deklarit.Data.ReadOnlyConnection
            connProductGetUnitOfMeasure = dsDefault.GetReadOnlyConnection()
            Dim cmProductGetUnitOfMeasure As Deklarit.Data.ReadOnlyCommand
            cmProductGetUnitOfMeasure = connProductGetUnitOfMeasure.GetCommand("SELECT [UnitOfMeasureDescription]" & _
            " FROM [UnitOfMeasure] (NOLOCK)" & _
            " WHERE [UnitOfMeasureID] = @UnitOfMeasureID ", _
            False)
            If cmProductGetUnitOfMeasure.IDbCommand.Parameters.Count = 0 Then
                cmProductGetUnitOfMeasure.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@UnitOfMeasureID", System.Data.SqlDbType.Int))
            End If
            cmProductGetUnitOfMeasure.SetParameter(0, rowProduct("UnitOfMeasureID"))
            Dim ProductGetUnitOfMeasure As IDataReader
            ProductGetUnitOfMeasure = cmProductGetUnitOfMeasure.FetchData()
            If cmProductGetUnitOfMeasure.HasMoreRows Then
                rowProduct("UnitOfMeasureDescription") = dsDefault.Db.GetString(ProductGetUnitOfMeasure, 0)
            End If
            ProductGetUnitOfMeasure.Close()
            dsDefault.CloseConnection(connProductGetUnitOfMeasure)
        Else
            rowProduct("UnitOfMeasureDescription") = ""
        End If
    End Sub

    ''' <summary>
    ''' Refuses to delete rowProduct while other tables still refer to it. It checks, in this order,
    ''' CreditsLines, OrderTemplatesDetails, SpecialsProducts and OrdersDetails, and throws the
    ''' exception for the first table that has any row with the product's ID, so later tables go
    ''' unchecked. Example: a product found only in OrdersDetails passes the first three checks and
    ''' fails on the fourth with OrdersDetailsInvalidDeleteException. If none match, the method
    ''' returns normally.
    ''' </summary>
    Private Sub CheckDeleteErrorsProduct()
        Dim connProductCheckCreditsLines As Deklarit.Data.ReadOnlyConnection
        connProductCheckCreditsLines = dsDefault.GetReadOnlyConnection()
        Dim cmProductCheckCreditsLines As Deklarit.Data.ReadOnlyCommand
        cmProductCheckCreditsLines = connProductCheckCreditsLines.GetCommand("SELECT [CreditID], [CreditLineID] FROM" & _
        " [CreditsLines] (NOLOCK)" & _
        " WHERE [ProductID] = @ProductID ", _
        False)
        If cmProductCheckCreditsLines.IDbCommand.Parameters.Count = 0 Then
            cmProductCheckCreditsLines.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductID", System.Data.SqlDbType.Int))
        End If
        ' The product key is read from rowProduct, so it must hold the ID of the product about to
        ' be deleted.
        cmProductCheckCreditsLines.SetParameter(0, rowProduct("ProductID"))
        Dim ProductCheckCreditsLines As IDataReader
        ProductCheckCreditsLines = cmProductCheckCreditsLines.FetchData()
        ' Only whether a row exists matters; the selected columns are never read.
        If cmProductCheckCreditsLines.HasMoreRows Then
            ' The reader and connection are released before the throw, because the shared close
            ' calls below would be skipped once the exception leaves the method.
            ProductCheckCreditsLines.Close()
            dsDefault.CloseConnection(connProductCheckCreditsLines)
            ' The message is the "del" resource with the blocking table's name put into its
            ' placeholder.
            Throw New CreditsLinesInvalidDeleteException(String.Format(resourceManager.GetString("del"), "CreditsLines"))
        End If
        ProductCheckCreditsLines.Close()
        dsDefault.CloseConnection(connProductCheckCreditsLines)

        Dim connProductCheckOrderTemplatesDetails As Deklarit.Data.ReadOnlyConnection
        connProductCheckOrderTemplatesDetails = dsDefault.GetReadOnlyConnection()
        Dim cmProductCheckOrderTemplatesDetails As Deklarit.Data.ReadOnlyCommand
        cmProductCheckOrderTemplatesDetails = connProductCheckOrderTemplatesDetails.GetCommand("SELECT [OrderTemplateID], [ProductID] FROM" & _
        " [OrderTemplatesDetails] (NOLOCK)" & _
        " WHERE [ProductID] = @ProductID ", _
        False)
        If cmProductCheckOrderTemplatesDetails.IDbCommand.Parameters.Count = 0 Then
            cmProductCheckOrderTemplatesDetails.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductID", System.Data.SqlDbType.Int))
        End If
        cmProductCheckOrderTemplatesDetails.SetParameter(0, rowProduct("ProductID"))
        Dim ProductCheckOrderTemplatesDetails As IDataReader
        ProductCheckOrderTemplatesDetails = cmProductCheckOrderTemplatesDetails.FetchData()
        ' Same existence test as above, for order template lines that name this product.
        If cmProductCheckOrderTemplatesDetails.HasMoreRows Then
            ProductCheckOrderTemplatesDetails.Close()
            dsDefault.CloseConnection(connProductCheckOrderTemplatesDetails)
            Throw New OrderTemplatesDetailsInvalidDeleteException(String.Format(resourceManager.GetString("del"), "OrderTemplatesDetails"))
        End If
        ProductCheckOrderTemplatesDetails.Close()
        dsDefault.CloseConnection(connProductCheckOrderTemplatesDetails)

        Dim connProductCheckSpecialsProducts As Deklarit.Data.ReadOnlyConnection
        connProductCheckSpecialsProducts = dsDefault.GetReadOnlyConnection()
        Dim cmProductCheckSpecialsProducts As Deklarit.Data.ReadOnlyCommand
        cmProductCheckSpecialsProducts = connProductCheckSpecialsProducts.GetCommand("SELECT [SpecialID], [ProductID] FROM" & _
        " [SpecialsProducts] (NOLOCK)" & _
        " WHERE [ProductID] = @ProductID ", _
        False)
        If cmProductCheckSpecialsProducts.IDbCommand.Parameters.Count = 0 Then
            cmProductCheckSpecialsProducts.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductID", System.Data.SqlDbType.Int))
        End If
        cmProductCheckSpecialsProducts.SetParameter(0, rowProduct("ProductID"))
        Dim ProductCheckSpecialsProducts As IDataReader
        ProductCheckSpecialsProducts = cmProductCheckSpecialsProducts.FetchData()
        ' Same existence test, for specials that include this product.
        If cmProductCheckSpecialsProducts.HasMoreRows Then
            ProductCheckSpecialsProducts.Close()
            dsDefault.CloseConnection(connProductCheckSpecialsProducts)
            Throw New SpecialsProductsInvalidDeleteException(String.Format(resourceManager.GetString("del"), "SpecialsProducts"))
        End If
        ProductCheckSpecialsProducts.Close()
        dsDefault.CloseConnection(connProductCheckSpecialsProducts)

        Dim connProductCheckOrdersDetails As Deklarit.Data.ReadOnlyConnection
        connProductCheckOrdersDetails = dsDefault.GetReadOnlyConnection()
        Dim cmProductCheckOrdersDetails As Deklarit.Data.ReadOnlyCommand
        cmProductCheckOrdersDetails = connProductCheckOrdersDetails.GetCommand("SELECT [OrderID], [ProductID] FROM" & _
        " [OrdersDetails] (NOLOCK)" & _
        " WHERE [ProductID] = @ProductID ", _
        False)
        If cmProductCheckOrdersDetails.IDbCommand.Parameters.Count = 0 Then
            cmProductCheckOrdersDetails.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@ProductID", System.Data.SqlDbType.Int))
        End If
        cmProductCheckOrdersDetails.SetParameter(0, rowProduct("ProductID"))
        Dim ProductCheckOrdersDetails As IDataReader
        ProductCheckOrdersDetails = cmProductCheckOrdersDetails.FetchData()
        ' Last check: order lines that name this product. Passing it means no table blocks the
        ' delete.
        If cmProductCheckOrdersDetails.HasMoreRows Then
            ProductCheckOrdersDetails.Close()
            dsDefault.CloseConnection(connProductCheckOrdersDetails)
            Throw New OrdersDetailsInvalidDeleteException(String.Format(resourceManager.GetString("del"), "OrdersDetails"))
        End If
        ProductCheckOrdersDetails.Close()
        dsDefault.CloseConnection(connProductCheckOrdersDetails)

    End Sub

    ''' <summary>
    ''' Saves the product's exception rows. It walks every row in ProductSet.ProductException, skips
    ''' unchanged ones and any that belong to another product, then reads the row's stored state and
    ''' picks the statement: Added rows are inserted; any other changed row is deleted when
    ''' _Gxremove153 is set and updated otherwise. Example: with rowProduct.ProductID = 42, an added
    ''' row with ProductID 42 is inserted, while a modified row with ProductID 7 is skipped. Gx_mode
    ''' is left at the last row's mode, which is why ProcessLevelProduct restores it afterwards.
    ''' </summary>
    Private Sub ProcessNestedLevelProductexception()
        Dim rowProductException_temp As System.Data.DataRow
		For Each rowProductException_temp In ProductSet.ProductException
			
			' The current row goes into the shared field, because the read, insert, update and
			' delete methods below take no arguments.
			rowProductException = CType(rowProductException_temp, ProductDataSet.ProductExceptionRow)
			If Helpers.IsRowChanged(rowProductException) Then
				' Only live rows are touched, because in ADO.NET a deleted row's current values
				' can't be read or written.
				If rowProductException.RowState <> DataRowState.Deleted Then
					' Both dates go through DateTimeUtil.ResetMillisecondsObject before the row is
					' saved.
					rowProductException("ExceptionStartDate") = DateTimeUtil.ResetMillisecondsObject(rowProductException("ExceptionStartDate"))
					rowProductException("ExceptionEndDate") = DateTimeUtil.ResetMillisecondsObject(rowProductException("ExceptionEndDate"))
				End If
				Dim RelatedRowsAffected As Boolean
				' A live row is matched on its current ProductID. A deleted row has no current
				' version, so its Original ProductID is compared with the product instead.
				If rowProductException.RowState <> DataRowState.Deleted Then
					RelatedRowsAffected = rowProductException.ProductID = rowProduct.ProductID
				Else
					RelatedRowsAffected = rowProductException("ProductID", DataRowVersion.Original).Equals(rowProduct.ProductID)
				End If
	
				If RelatedRowsAffected Then
					' Runs before the mode is chosen for every matched row, whatever statement
					' follows.
					ReadRowProductexception()
					If rowProductException.RowState = DataRowState.Added Then
						Gx_mode = System.Data.StatementType.Insert
						InsertProductexception()
					Else
						If _Gxremove153 Then
							Gx_mode = System.Data.StatementType.Delete
							DeleteProductexception()
						Else
							Gx_mode = System.Data.StatementType.Update
							UpdateProductexception()
						End If
					End If
				End If
			End If
		Next
    End Sub

    ''' <summary>
    ''' Saves Gx_mode before the exception rows are processed and restores it afterwards, so the
    ''' product-level mode survives the per-row modes. Example: a product in Update mode with one
    ''' added exception row has Gx_mode set to Insert during the loop and back to Update on return.
    ''' </summary>
    Private Sub ProcessLevelProduct()
        sMode1 = Gx_mode
        ProcessNestedLevelProductexception()
        Gx_mode = sMode1
    End Sub

    Private Sub EndLevelProduct()
        If Not (Gx_mode = System.Data.StatementType.Insert) Then
        End If
    End Sub

    ''' <summary>
    ''' Builds and runs a query for the products whose UnitOfMeasureID equals rowProduct's, ordered
    ''' by ProductID, with each lookup description joined in. There are three forms of the query:
    ''' with maxRows &gt;= 0 and startRow = 0 it takes the first maxRows; with maxRows &gt;= 0 and
    ''' startRow &gt; 0 it skips startRow products and takes maxRows; with maxRows &lt; 0 it returns
    ''' all matches. The page sizes are written into the SQL text as numbers, while the unit of
    ''' measure goes in as a parameter. Inner joins on ProductType and ProductPackaging leave out
    ''' any product with no matching row in those tables.
    ''' </summary>
    Private Sub ScanByUnitOfMeasureID(ByVal startRow As Integer, ByVal maxRows As Integer)
        connProductSelect5 = dsDefault.GetReadOnlyConnection()
        If maxRows >= 0 Then
            If startRow = 0 Then
                ' First page: TOP maxRows on its own is enough. Example: maxRows 10 returns the
                ' ten lowest ProductIDs with this unit of measure; maxRows 0 returns no rows.
                scmdbuf = "SELECT TOP " + maxRows.ToString()
                scmdbuf = scmdbuf & "  T1.[ProductID], T1.[ProductTax], T1.[ProductInactive], T1.[ProductWeightBased], T1.[ProductWeight], T1" & _
                ".[PriceLvl1], T1.[PriceLvl2], T1.[PriceLvl3], T1.[PriceLvl4], T1.[PriceLvl5]" & _
                ", T1.[PriceLvl6], T1.[PriceLvl7], T1.[PriceLvl8], T1.[PriceLvl9], T1.[PriceLvl10]" & _
                ", T1.[PriceLvl11], T1.[PriceLvl12], T1.[PriceLvl13], T1.[PriceLvl14], T1.[PriceLvl15]" & _
                ", T1.[PriceLvl16], T1.[PriceLvl17], T1.[PriceLvl18], T1.[PriceLvl19], T1.[PriceLvl20]" & _
                ", T1.[PriceLvl21], T1.[PriceLvl22], T1.[PriceLvl23], T1.[PriceLvl24], T1.[PriceLvl25]" & _
                ", T1.[PriceLvl26], T1.[PriceLvl27], T1.[PriceLvl28], T1.[PriceLvl29], T1.[PriceLvl30]" & _
                ", T1.[ProductPLUCode], T1.[ProductEANBarcode], T1.[ProductAccountingCode], T1.[ProductCustomerCode], " & _
                "T1.[ProductDescription], T1.[ProductBrandName], T2.[CompanyTypeDesc], T1.[ProductTypeOrder], T3.[ProductType], T4.[ProductPackaging], T5.[ProductLocationDescription], T6.[ProductAreaDescription], T7" & _
                ".[ProductGroupDescription], T8.[SpecieDescription], T9.[UnitOfMeasureDescription], T1.[ProductCost], T1.[ProductPrice]" & _
                ", T1.[ProductOrderWarn], T1.[ProductCustomText1], T1.[ProductCustomText2], T1.[ProductCustomText3], " & _
                "T1.[ProductCustomText4], T1.[ProductCustomText5], T1.[ProductReplacementCode1], T1.[ProductReplacementCode2], T1.[ProductCurrentQTY]" & _
                ", T1.[ProductCurrentWeight], T1.[ProductTypeID], T1.[ProductPackagingID], T1.[CompanyTypeID], T1" & _
                ".[CyhperType], T1.[ProductLocationID], T1.[ProductAreaID], T1.[SpecieCode], T1.[ProductGroupID]" & _
                ", T1.[UnitOfMeasureID] FROM (((((((([Product] T1 (NOLOCK) LEFT JOIN [CompanyType]" & _
                " T2 (NOLOCK) ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) INNER JOIN [ProductType] " & _
                "T3 (NOLOCK) ON T3.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T4" & _
                " (NOLOCK) ON T4.[ProductPackagingID] = T1.[ProductPackagingID]) LEFT JOIN [ProductLocation]" & _
                " T5 (NOLOCK) ON T5.[ProductLocationID]"
                ' The WHERE clause filters by the single parameter, and ORDER BY ProductID gives
                ' the stable order that the paging forms depend on.
                scmdbuf = scmdbuf & " = T1.[ProductLocationID]) LEFT JOIN [ProductArea] T6 (NOLOCK) ON T6.[ProductAreaID] = T1.[ProductAreaID]" & _
                ") LEFT JOIN [ProductGroup] T7 (NOLOCK) ON T7.[ProductGroupID] = T1.[ProductGroupID]" & _
                ") LEFT JOIN [Specie] T8 (NOLOCK) ON T8.[SpecieCode] = T1.[SpecieCode]) LEFT JOIN [UnitOfMeasure]" & _
                " T9 (NOLOCK) ON T9.[UnitOfMeasureID] = T1.[UnitOfMeasureID]) WHERE T1.[UnitOfMeasureID]" & _
                " = @UnitOfMeasureID ORDER BY T1.[ProductID]"
                scmdbuf = scmdbuf
            Else
                ' Later pages: the innermost TOP startRow subquery lists the IDs to skip, and the
                ' middle TOP maxRows subquery picks the next IDs after them. Example: startRow 20,
                ' maxRows 10 skips the first 20 matching ProductIDs and returns the 21st to 30th.
                ' Every level repeats the joins and the unit-of-measure filter, so the skipped and
                ' returned sets are counted over the same rows.
                scmdbuf = ""
                scmdbuf = scmdbuf & "SELECT T1.[ProductID], T1.[ProductTax], T1.[ProductInactive], T1.[ProductWeightBased], T" & _
                "1.[ProductWeight], T1.[PriceLvl1], T1.[PriceLvl2], T1.[PriceLvl3], T1.[PriceLvl4" & _
                "], T1.[PriceLvl5], T1.[PriceLvl6], T1.[PriceLvl7], T1.[PriceLvl8], T1.[PriceLvl9]" & _
                ", T1.[PriceLvl10], T1.[PriceLvl11], T1.[PriceLvl12], T1.[PriceLvl13], T1.[PriceLvl" & _
                "14], T1.[PriceLvl15], T1.[PriceLvl16], T1.[PriceLvl17], T1.[PriceLvl18], T1.[Price" & _
                "Lvl19], T1.[PriceLvl20], T1.[PriceLvl21], T1.[PriceLvl22], T1.[PriceLvl23], T1.[P" & _
                "riceLvl24], T1.[PriceLvl25], T1.[PriceLvl26], T1.[PriceLvl27], T1.[PriceLvl28], T" & _
                "1.[PriceLvl29], T1.[PriceLvl30], T1.[ProductPLUCode], T1.[ProductEANBarcode], T1." & _
                "[ProductAccountingCode], T1.[ProductCustomerCode], T1.[ProductDescription], T1.[P" & _
                "roductBrandName], T2.[CompanyTypeDesc], T1.[ProductTypeOrder], T3.[ProductType], T4.[ProductPackaging], " & _
                "T5.[ProductLocationDescription], T6.[ProductAreaDescription], T7.[ProductGroupDesc" & _
                "ription], T8.[SpecieDescription], T9.[UnitOfMeasureDescription], T1.[ProductCost]" & _
                ", T1.[ProductPrice], T1.[ProductOrderWarn], T1.[ProductCustomText1], T1.[ProductCu" & _
                "stomText2], T1.[ProductCustomText3], T1.[ProductCustomText4], T1.[ProductCustomTe" & _
                "xt5], T1.[ProductReplacementCode1], T1.[ProductReplacementCode2], T1.[ProductCurr" & _
                "entQTY], T1.[ProductCurrentWeight], T1.[ProductTypeID], T1.[ProductPackagingID], " & _
                "T1.[CompanyTypeID], T1.[CyhperType], T1.[ProductLocationID], T1.[ProductAreaID], " & _
                "T1.[SpecieCode], T1.[ProductGroupID], T1.[UnitOfMeasureID] FROM (((((((([Product]" & _
                " T1 (NOLOCK) LEFT JOIN [CompanyType] T2 (NOLOCK) ON T2.[CompanyTypeID] = T1.[Comp" & _
                "anyTypeID]) INNER JOIN [ProductType] T3 (NOLOCK) ON T3.[ProductTypeID] = T1.[Prod" & _
                "uctTypeID]) INNER JOIN [ProductPackaging] T4 (NOLOCK) ON T4.[ProductPackagingID] " & _
                "= T1.[ProductPackagingID]) LEFT JOIN [ProductLocation] T5 (NOLOCK)"
                scmdbuf = scmdbuf & " ON T5.[ProductLocationID] = T1.[ProductLocationID]) LEFT JOIN [ProductArea] T6 (NOLOCK) ON T6" & _
                ".[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [ProductGroup] T7 (NOLOCK) ON T7" & _
                ".[ProductGroupID] = T1.[ProductGroupID]) LEFT JOIN [Specie] T8 (NOLOCK) ON T8.[Sp" & _
                "ecieCode] = T1.[SpecieCode]) LEFT JOIN [UnitOfMeasure] T9 (NOLOCK) ON T9.[UnitOfMe" & _
                "asureID] = T1.[UnitOfMeasureID]) WHERE T1.[ProductID] IN ( SELECT TOP " & maxRows.ToString() & " T1.[ProductI" & _
                "D]  FROM (((((((([Product] T1 (NOLOCK) LEFT JOIN [CompanyType] T2 (NOLOCK) ON T2." & _
                "[CompanyTypeID] = T1.[CompanyTypeID]) INNER JOIN [ProductType] T3 (NOLOCK) ON T3." & _
                "[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T4 (NOLOCK) O" & _
                "N T4.[ProductPackagingID] = T1.[ProductPackagingID]) LEFT JOIN [ProductLocation] " & _
                "T5 (NOLOCK) ON T5.[ProductLocationID] = T1.[ProductLocationID]) LEFT JOIN [Product" & _
                "Area] T6 (NOLOCK) ON T6.[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [ProductG" & _
                "roup] T7 (NOLOCK) ON T7.[ProductGroupID] = T1.[ProductGroupID]) LEFT JOIN [Specie]" & _
                " T8 (NOLOCK) ON T8.[SpecieCode] = T1.[SpecieCode]) LEFT JOIN [UnitOfMeasure] T9 (N" & _
                "OLOCK) ON T9.[UnitOfMeasureID] = T1.[UnitOfMeasureID]) WHERE T1.[UnitOfMeasureID]" & _
                " = @UnitOfMeasureID AND T1.[ProductID] NOT IN ( SELECT TOP " & startRow.ToString() & " T1.[ProductID]  FROM ((((((((" & _
                "[Product] T1 (NOLOCK) LEFT JOIN [CompanyType] T2 (NOLOCK) ON T2.[CompanyTypeID] =" & _
                " T1.[CompanyTypeID]) INNER JOIN [ProductType] T3 (NOLOCK) ON T3.[ProductTypeID] =" & _
                " T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T4 (NOLOCK) ON T4.[ProductPackagingID" & _
                "] = T1.[ProductPackagingID]) LEFT JOIN [ProductLocation] T5 (NOLOCK) ON T5.[Produ" & _
                "ctLocationID] = T1.[ProductLocationID]) LEFT JOIN [ProductArea] T6 (NOLOCK) ON T6" & _
                ".[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [ProductGroup] T7 (NOLOCK) ON T7" & _
                ".[ProductGroupID] = T1.[ProductGroupID]) LEFT JOIN [Specie] T8 (NOLOCK) ON T8.[Sp" & _
                "ecieCode] = T1.[SpecieCode]) LEFT JOIN [UnitOfMeasure] T9 (NOLOCK) ON T9.[UnitOfMe" & _
                "asureID] = T1.[UnitOfMeasureID]) WHERE T1.[UnitOfMeasureID] = @UnitOfMeasureID ORD" & _
                "ER BY T1.[ProductID]) ORDER BY T1.[ProductID]) ORDER BY T1.[ProductID]"

            End If
        Else
            ' A negative maxRows means no limit, so startRow is ignored and every matching product
            ' is returned.
            scmdbuf = ""
            scmdbuf = scmdbuf & "SELECT T1.[ProductID], T1.[ProductTax], T1.[ProductInactive], T1.[ProductWeightBased], T" & _
            "1.[ProductWeight], T1.[PriceLvl1], T1.[PriceLvl2], T1.[PriceLvl3], T1.[PriceLvl4" & _
            "], T1.[PriceLvl5], T1.[PriceLvl6], T1.[PriceLvl7], T1.[PriceLvl8], T1.[PriceLvl9]" & _
            ", T1.[PriceLvl10], T1.[PriceLvl11], T1.[PriceLvl12], T1.[PriceLvl13], T1.[PriceLvl" & _
            "14], T1.[PriceLvl15], T1.[PriceLvl16], T1.[PriceLvl17], T1.[PriceLvl18], T1.[Price" & _
            "Lvl19], T1.[PriceLvl20], T1.[PriceLvl21], T1.[PriceLvl22], T1.[PriceLvl23], T1.[P" & _
            "riceLvl24], T1.[PriceLvl25], T1.[PriceLvl26], T1.[PriceLvl27], T1.[PriceLvl28], T" & _
            "1.[PriceLvl29], T1.[PriceLvl30], T1.[ProductPLUCode], T1.[ProductEANBarcode], T1." & _
            "[ProductAccountingCode], T1.[ProductCustomerCode], T1.[ProductDescription], T1.[P" & _
            "roductBrandName], T2.[CompanyTypeDesc], T1.[ProductTypeOrder], T3.[ProductType], T4.[ProductPackaging], " & _
            "T5.[ProductLocationDescription], T6.[ProductAreaDescription], T7.[ProductGroupDesc" & _
            "ription], T8.[SpecieDescription], T9.[UnitOfMeasureDescription], T1.[ProductCost]" & _
            ", T1.[ProductPrice], T1.[ProductOrderWarn], T1.[ProductCustomText1], T1.[ProductCu" & _
            "stomText2], T1.[ProductCustomText3], T1.[ProductCustomText4], T1.[ProductCustomTe" & _
            "xt5], T1.[ProductReplacementCode1], T1.[ProductReplacementCode2], T1.[ProductCurr" & _
            "entQTY], T1.[ProductCurrentWeight], T1.[ProductTypeID], T1.[ProductPackagingID], " & _
            "T1.[CompanyTypeID], T1.[CyhperType], T1.[ProductLocationID], T1.[ProductAreaID], " & _
            "T1.[SpecieCode], T1.[ProductGroupID], T1.[UnitOfMeasureID] FROM (((((((([Product] " & _
            "T1 (NOLOCK) LEFT JOIN [CompanyType] T2 (NOLOCK) ON T2.[CompanyTypeID] = T1.[Compan" & _
            "yTypeID]) INNER JOIN [ProductType] T3 (NOLOCK) ON T3.[ProductTypeID] = T1.[Product" & _
            "TypeID]) INNER JOIN [ProductPackaging] T4 (NOLOCK) ON T4.[ProductPackagingID] = T1" & _
            ".[ProductPackagingID]) LEFT JOIN [ProductLocation] T5 (NOLOCK)"
            scmdbuf = scmdbuf & " ON T5.[ProductLocationID] = T1.[ProductLocationID]) LEFT JOIN [ProductArea] T6 (NOLOCK) ON T6.[" & _
            "ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [ProductGroup] T7 (NOLOCK) ON T7.[P" & _
            "roductGroupID] = T1.[ProductGroupID]) LEFT JOIN [Specie] T8 (NOLOCK) ON T8.[Specie" & _
            "Code] = T1.[SpecieCode]) LEFT JOIN [UnitOfMeasure] T9 (NOLOCK) ON T9.[UnitOfMeasur" & _
            "eID] = T1.[UnitOfMeasureID]) WHERE T1.[UnitOfMeasureID] = @UnitOfMeasureID ORDER BY" & _
            " T1.[ProductID] "
            scmdbuf = scmdbuf
        End If
        ' Every form uses exactly one parameter, @UnitOfMeasureID, so one parameter setup serves
        ' all three.
        cmProductSelect5 = connProductSelect5.GetCommand(scmdbuf, False)
        If cmProductSelect5.IDbCommand.Parameters.Count = 0 Then
            cmProductSelect5.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@UnitOfMeasureID", System.Data.SqlDbType.Int))
        End If
        ' The filter value comes from rowProduct, so the caller must set rowProduct's
        ' UnitOfMeasureID before scanning.
        cmProductSelect5.SetParameter(0, rowProduct("UnitOfMeasureID"))
        ' The reader stays open on purpose; nothing in this method closes it or its connection.
        ProductSelect5 = cmProductSelect5.FetchData()


        ' The found counter is cleared before ScanLoadProduct starts on the open reader.
        RcdFound1 = 0
        ScanLoadProduct()
    End Sub


End Class
