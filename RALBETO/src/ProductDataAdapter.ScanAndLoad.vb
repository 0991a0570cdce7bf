Imports System.Data.SqlTypes
Imports System.Text
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Microsoft.Practices.EnterpriseLibrary.Security.Cryptography

Partial Public Class ProductDataAdapter
	Inherits MarshalByRefObject
	Implements IDataAdapter, IProductDataAdapter


	''' <summary>
	''' Opens the product cursor for a page of rows in ProductID order and loads the first row, if
	''' any, into rowProduct. A negative maxRows selects every row; otherwise startRow rows are
	''' skipped and at most maxRows are returned. The two inner joins drop products with no matching
	''' type or packaging, while the left joins let the other descriptions come back as NULL.
	''' </summary>
	Private Sub ScanStartProduct(ByVal startRow As Integer, ByVal maxRows As Integer)

		' A read-only connection is taken from the data store here and released only in
		' ScanEndProduct.
		connProductSelect5 = dsDefault.GetReadOnlyConnection()

		' Using cursor ProductSelect5

		If Not (maxRows < 0) Then
			' First page: a plain TOP is enough. For example, startRow 0 and maxRows 25 returns
			' the 25 lowest ProductIDs, and maxRows 0 gives TOP 0 and so no rows.
			If (startRow = 0) Then
				scmdbuf = "SELECT TOP " + maxRows.ToString()
				scmdbuf = scmdbuf & "  T1.[ProductID], T1.[ProductTax], T1.[ProductInactive], T1.[ProductWeightBased], T1.[ProductWeight], " & _
					"T1.[PriceLvl1], T1.[PriceLvl2], T1.[PriceLvl3], T1.[PriceLvl4], T1.[PriceLvl5], T1.[PriceLvl6], T1.[PriceLvl7], T1.[PriceLvl8], T1.[PriceLvl9], T1.[PriceLvl10], " & _
					"T1.[PriceLvl11], T1.[PriceLvl12], T1.[PriceLvl13], T1.[PriceLvl14], T1.[PriceLvl15], T1.[PriceLvl16], T1.[PriceLvl17], T1.[PriceLvl18], T1.[PriceLvl19], T1.[PriceLvl20], " & _
					"T1.[PriceLvl21], T1.[PriceLvl22], T1.[PriceLvl23], T1.[PriceLvl24], T1.[PriceLvl25], T1.[PriceLvl26], T1.[PriceLvl27], T1.[PriceLvl28], T1.[PriceLvl29], T1.[PriceLvl30], " & _
					"T1.[ProductPLUCode], T1.[ProductEANBarcode], T1.[ProductAccountingCode], T1.[ProductCustomerCode], T1.[ProductDescription], T1.[ProductBrandName], T2.[CompanyTypeDesc], " & _
					"T1.[ProductTypeOrder], T3.[ProductType], T4.[ProductPackaging], T5.[ProductLocationDescription], T6.[ProductAreaDescription], T7.[ProductGroupDescription], " & _
					"T8.[SpecieDescription], T9.[UnitOfMeasureDescription], T1.[ProductCost], T1.[ProductPrice], T1.[ProductOrderWarn], T1.[ProductCustomText1], T1.[ProductCustomText2], " & _
					"T1.[ProductCustomText3], T1.[ProductCustomText4], T1.[ProductCustomText5], T1.[ProductReplacementCode1], T1.[ProductReplacementCode2], T1.[ProductCurrentQTY], " & _
					"T1.[ProductCurrentWeight], T1.[ProductTypeID], T1.[ProductPackagingID], T1.[CompanyTypeID], T1.[CyhperType], T1.[ProductLocationID], T1.[ProductAreaID], " & _
					"T1.[SpecieCode], T1.[ProductGroupID], T1.[UnitOfMeasureID] FROM (((((((([Product] T1 (NOLOCK) LEFT JOIN [CompanyType] T2 (NOLOCK) ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) " & _
					"INNER JOIN [ProductType] T3 (NOLOCK) ON T3.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T4 (NOLOCK) ON T4.[ProductPackagingID] = T1.[ProductPackagingID]) " & _
					"LEFT JOIN [ProductLocation] T5 (NOLOCK) ON T5.[ProductLocationID]"
				' The statement is built in pieces, and this piece finishes the ProductLocation
				' join condition begun in the previous one, so the pieces must stay in this order.
				scmdbuf = scmdbuf & " = T1.[ProductLocationID]) LEFT JOIN [ProductArea] T6 (NOLOCK) ON T6.[ProductAreaID] = T1.[ProductAreaID]) " & _
					"LEFT JOIN [ProductGroup] T7 (NOLOCK) ON T7.[ProductGroupID] = T1.[ProductGroupID]) LEFT JOIN [Specie] T8 (NOLOCK) ON T8.[SpecieCode] = T1.[SpecieCode]) " & _
					"LEFT JOIN [UnitOfMeasure] T9 (NOLOCK) ON T9.[UnitOfMeasureID] = T1.[UnitOfMeasureID]) ORDER BY T1.[ProductID]"

				' cursor in do case

				scmdbuf = scmdbuf
			Else
				' Later pages: the buffer is cleared because this branch appends to it and it
				' still holds the previous query.
				scmdbuf = ""

				scmdbuf = scmdbuf & "SELECT T1.[ProductID], T1.[ProductTax], T1.[ProductInactive], T1.[ProductWeightBased], T1.[ProductWeight], " & _
					"T1.[PriceLvl1], T1.[PriceLvl2], T1.[PriceLvl3], T1.[PriceLvl4], T1.[PriceLvl5], T1.[PriceLvl6], T1.[PriceLvl7], T1.[PriceLvl8], T1.[PriceLvl9], T1.[PriceLvl10], " & _
					"T1.[PriceLvl11], T1.[PriceLvl12], T1.[PriceLvl13], T1.[PriceLvl14], T1.[PriceLvl15], T1.[PriceLvl16], T1.[PriceLvl17], T1.[PriceLvl18], T1.[PriceLvl19], T1.[PriceLvl20], " & _
					"T1.[PriceLvl21], T1.[PriceLvl22], T1.[PriceLvl23], T1.[PriceLvl24], T1.[PriceLvl25], T1.[PriceLvl26], T1.[PriceLvl27], T1.[PriceLvl28], T1.[PriceLvl29], T1.[PriceLvl30], " & _
					"T1.[ProductPLUCode], T1.[ProductEANBarcode], T1.[ProductAccountingCode], T1.[ProductCustomerCode], T1.[ProductDescription], T1.[ProductBrandName], T2.[CompanyTypeDesc], " & _
					"T1.[ProductTypeOrder], T3.[ProductType], T4.[ProductPackaging], T5.[ProductLocationDescription], T6.[ProductAreaDescription], T7.[ProductGroupDescription], " & _
					"T8.[SpecieDescription], T9.[UnitOfMeasureDescription], T1.[ProductCost], T1.[ProductPrice], T1.[ProductOrderWarn], T1.[ProductCustomText1], T1.[ProductCustomText2], " & _
					"T1.[ProductCustomText3], T1.[ProductCustomText4], T1.[ProductCustomText5], T1.[ProductReplacementCode1], T1.[ProductReplacementCode2], T1.[ProductCurrentQTY], " & _
					"T1.[ProductCurrentWeight], T1.[ProductTypeID], T1.[ProductPackagingID], T1.[CompanyTypeID], T1.[CyhperType], T1.[ProductLocationID], T1.[ProductAreaID], " & _
					"T1.[SpecieCode], T1.[ProductGroupID], T1.[UnitOfMeasureID] FROM (((((((([Product] T1 (NOLOCK) LEFT JOIN [CompanyType] T2 (NOLOCK) ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) " & _
					"INNER JOIN [ProductType] T3 (NOLOCK) ON T3.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T4 (NOLOCK) ON T4.[ProductPackagingID] = T1.[ProductPackagingID]) " & _
					"LEFT JOIN [ProductLocation] T5 (NOLOCK)"
				scmdbuf = scmdbuf & " ON T5.[ProductLocationID] = T1.[ProductLocationID]) LEFT JOIN [ProductArea] T6 (NOLOCK) ON T6.[ProductAreaID] = T1.[ProductAreaID]) " & _
					"LEFT JOIN [ProductGroup] T7 (NOLOCK) ON T7.[ProductGroupID] = T1.[ProductGroupID]) LEFT JOIN [Specie] T8 (NOLOCK) ON T8.[SpecieCode] = T1.[SpecieCode]) " & _
					"LEFT JOIN [UnitOfMeasure] T9 (NOLOCK) ON T9.[UnitOfMeasureID] = T1.[UnitOfMeasureID]) WHERE T1.[ProductID] IN ( SELECT TOP "
				' Paging by nested subqueries, all in ProductID order. The innermost TOP startRow
				' picks the IDs to skip, the middle TOP maxRows takes the next IDs not among them,
				' and the outer query returns the full columns for those IDs. For example,
				' startRow 20 and maxRows 10 returns the 21st to 30th products by ProductID. The
				' subqueries repeat the same joins, so the skipped and counted rows come from the
				' same set as the outer result.
				scmdbuf = scmdbuf & maxRows.ToString() & " T1.[ProductID]  FROM (((((((([Product] T1 (NOLOCK) LEFT JOIN [CompanyType] T2 (NOLOCK) ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) " & _
					"INNER JOIN [ProductType] T3 (NOLOCK) ON T3.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T4 (NOLOCK) ON T4.[ProductPackagingID] = T1.[ProductPackagingID]) " & _
					"LEFT JOIN [ProductLocation] T5 (NOLOCK) ON T5.[ProductLocationID] = T1.[ProductLocationID]) LEFT JOIN [ProductArea] T6 (NOLOCK) ON T6.[ProductAreaID] = T1.[ProductAreaID]) " & _
					"LEFT JOIN [ProductGroup] T7 (NOLOCK) ON T7.[ProductGroupID] = T1.[ProductGroupID]) LEFT JOIN [Specie] T8 (NOLOCK) ON T8.[SpecieCode] = T1.[SpecieCode]) " & _
					"LEFT JOIN [UnitOfMeasure] T9 (NOLOCK) ON T9.[UnitOfMeasureID] = T1.[UnitOfMeasureID]) WHERE T1.[ProductID] NOT IN ( SELECT TOP " & _
					startRow.ToString() & " T1.[ProductID]  FROM (((((((([Product] T1 (NOLOCK) LEFT JOIN [CompanyType] T2 (NOLOCK) ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) " & _
					"INNER JOIN [ProductType] T3 (NOLOCK) ON T3.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T4 (NOLOCK) ON T4.[ProductPackagingID] = T1.[ProductPackagingID]) " & _
					"LEFT JOIN [ProductLocation] T5 (NOLOCK) ON T5.[ProductLocationID] = T1.[ProductLocationID]) LEFT JOIN [ProductArea] T6 (NOLOCK) ON T6.[ProductAreaID] = T1.[ProductAreaID]) " & _
					"LEFT JOIN [ProductGroup] T7 (NOLOCK) ON T7.[ProductGroupID] = T1.[ProductGroupID]) LEFT JOIN [Specie] T8 (NOLOCK) ON T8.[SpecieCode] = T1.[SpecieCode]) " & _
					"LEFT JOIN [UnitOfMeasure] T9 (NOLOCK) ON T9.[UnitOfMeasureID] = T1.[UnitOfMeasureID]) ORDER BY T1.[ProductID]) ORDER BY T1.[ProductID]) ORDER BY T1.[ProductID]"
			End If
		Else
			' Negative maxRows: no TOP and no paging, so startRow is ignored and every matching
			' product is returned.
			scmdbuf = ""

			scmdbuf = scmdbuf & "SELECT T1.[ProductID], T1.[ProductTax], T1.[ProductInactive], T1.[ProductWeightBased], T1.[ProductWeight], " & _
				"T1.[PriceLvl1], T1.[PriceLvl2], T1.[PriceLvl3], T1.[PriceLvl4], T1.[PriceLvl5], T1.[PriceLvl6], T1.[PriceLvl7], T1.[PriceLvl8], T1.[PriceLvl9], T1.[PriceLvl10], " & _
				"T1.[PriceLvl11], T1.[PriceLvl12], T1.[PriceLvl13], T1.[PriceLvl14], T1.[PriceLvl15], T1.[PriceLvl16], T1.[PriceLvl17], T1.[PriceLvl18], T1.[PriceLvl19], T1.[PriceLvl20], " & _
				"T1.[PriceLvl21], T1.[PriceLvl22], T1.[PriceLvl23], T1.[PriceLvl24], T1.[PriceLvl25], T1.[PriceLvl26], T1.[PriceLvl27], T1.[PriceLvl28], T1.[PriceLvl29], T1.[PriceLvl30], " & _
				"T1.[ProductPLUCode], T1.[ProductEANBarcode], T1.[ProductAccountingCode], T1.[ProductCustomerCode], T1.[ProductDescription], T1.[ProductBrandName], T2.[CompanyTypeDesc], " & _
				"T1.[ProductTypeOrder], T3.[ProductType], T4.[ProductPackaging], T5.[ProductLocationDescription], T6.[ProductAreaDescription], T7.[ProductGroupDescription], " & _
				"T8.[SpecieDescription], T9.[UnitOfMeasureDescription], T1.[ProductCost], T1.[ProductPrice], T1.[ProductOrderWarn], T1.[ProductCustomText1], T1.[ProductCustomText2], " & _
				"T1.[ProductCustomText3], T1.[ProductCustomText4], T1.[ProductCustomText5], T1.[ProductReplacementCode1], T1.[ProductReplacementCode2], T1.[ProductCurrentQTY], " & _
				"T1.[ProductCurrentWeight], T1.[ProductTypeID], T1.[ProductPackagingID], T1.[CompanyTypeID], T1.[CyhperType], T1.[ProductLocationID], T1.[ProductAreaID], " & _
				"T1.[SpecieCode], T1.[ProductGroupID], T1.[UnitOfMeasureID] FROM (((((((([Product] T1 (NOLOCK) LEFT JOIN [CompanyType] T2 (NOLOCK) ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) " & _
				"INNER JOIN [ProductType] T3 (NOLOCK) ON T3.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T4 (NOLOCK) ON T4.[ProductPackagingID] = T1.[ProductPackagingID]) " & _
				"LEFT JOIN [ProductLocation] T5 (NOLOCK)"
			scmdbuf = scmdbuf & " ON T5.[ProductLocationID] = T1.[ProductLocationID]) LEFT JOIN [ProductArea] T6 (NOLOCK) ON T6.[ProductAreaID] = T1.[ProductAreaID]) " & _
				"LEFT JOIN [ProductGroup] T7 (NOLOCK) ON T7.[ProductGroupID] = T1.[ProductGroupID]) LEFT JOIN [Specie] T8 (NOLOCK) ON T8.[SpecieCode] = T1.[SpecieCode]) " & _
				"LEFT JOIN [UnitOfMeasure] T9 (NOLOCK) ON T9.[UnitOfMeasureID] = T1.[UnitOfMeasureID]) ORDER BY T1.[ProductID] "

			' cursor in do case

			scmdbuf = scmdbuf
		End If

		cmProductSelect5 = connProductSelect5.GetCommand(scmdbuf, False)

		' FetchData runs the query. ScanLoadProduct then relies on the command's HasMoreRows flag
		' to tell whether a current row exists.
		ProductSelect5 = cmProductSelect5.FetchData()

		' Cleared first so that an empty result leaves RcdFound1 at 0, and LoadDataProduct skips
		' its loop.
		Me.RcdFound1 = 0
		Call ScanLoadProduct()

	End Sub

	''' <summary>
	''' Moves the cursor one row forward and copies that row into rowProduct. It leaves RcdFound1 at
	''' 0 once the reader is exhausted.
	''' </summary>
	Private Sub ScanNextProduct()

		' The result of Read is stored on the command because ScanLoadProduct tests HasMoreRows,
		' not the reader itself.
		cmProductSelect5.HasMoreRows = ProductSelect5.Read()

		Me.RcdFound1 = 0
		Call ScanLoadProduct()

	End Sub

	''' <summary>
	''' Copies the reader's current row into rowProduct by column ordinal. Ordinals 0 to 70 follow
	''' the SELECT list order exactly, so adding, removing or moving a column in any of the queries
	''' needs the matching index changes here.
	''' </summary>
	Private Sub ScanLoadProduct()

		Gx_mode = System.Data.StatementType.Select

		' Nothing is copied when there is no current row: rowProduct keeps what it held and
		' RcdFound1 stays 0.
		If (cmProductSelect5.HasMoreRows) Then
			Me.RcdFound1 = 1
			' Ordinal 0 is ProductID, the key that every query orders and pages by.
			rowProduct("ProductID") = dsDefault.Db.GetInt32(ProductSelect5, 0)
			rowProduct("ProductTax") = dsDefault.Db.GetBoolean(ProductSelect5, 1)
			rowProduct("ProductInactive") = dsDefault.Db.GetBoolean(ProductSelect5, 2)
			rowProduct("ProductWeightBased") = dsDefault.Db.GetBoolean(ProductSelect5, 3)
			rowProduct("ProductWeight") = dsDefault.Db.GetDecimal(ProductSelect5, 4)
			' The thirty price levels occupy ordinals 5 to 34, so PriceLvl n is read from ordinal
			' n + 4; for example, PriceLvl30 comes from 34.
			rowProduct("PriceLvl1") = dsDefault.Db.GetDecimal(ProductSelect5, 5)
			rowProduct("PriceLvl2") = dsDefault.Db.GetDecimal(ProductSelect5, 6)
			rowProduct("PriceLvl3") = dsDefault.Db.GetDecimal(ProductSelect5, 7)
			rowProduct("PriceLvl4") = dsDefault.Db.GetDecimal(ProductSelect5, 8)
			rowProduct("PriceLvl5") = dsDefault.Db.GetDecimal(ProductSelect5, 9)
			rowProduct("PriceLvl6") = dsDefault.Db.GetDecimal(ProductSelect5, 10)
			rowProduct("PriceLvl7") = dsDefault.Db.GetDecimal(ProductSelect5, 11)
			rowProduct("PriceLvl8") = dsDefault.Db.GetDecimal(ProductSelect5, 12)
			rowProduct("PriceLvl9") = dsDefault.Db.GetDecimal(ProductSelect5, 13)
			rowProduct("PriceLvl10") = dsDefault.Db.GetDecimal(ProductSelect5, 14)
			rowProduct("PriceLvl11") = dsDefault.Db.GetDecimal(ProductSelect5, 15)
			rowProduct("PriceLvl12") = dsDefault.Db.GetDecimal(ProductSelect5, 16)
			rowProduct("PriceLvl13") = dsDefault.Db.GetDecimal(ProductSelect5, 17)
			rowProduct("PriceLvl14") = dsDefault.Db.GetDecimal(ProductSelect5, 18)
			rowProduct("PriceLvl15") = dsDefault.Db.GetDecimal(ProductSelect5, 19)
			rowProduct("PriceLvl16") = dsDefault.Db.GetDecimal(ProductSelect5, 20)
			rowProduct("PriceLvl17") = dsDefault.Db.GetDecimal(ProductSelect5, 21)
			rowProduct("PriceLvl18") = dsDefault.Db.GetDecimal(ProductSelect5, 22)
			rowProduct("PriceLvl19") = dsDefault.Db.GetDecimal(ProductSelect5, 23)
			rowProduct("PriceLvl20") = dsDefault.Db.GetDecimal(ProductSelect5, 24)
			rowProduct("PriceLvl21") = dsDefault.Db.GetDecimal(ProductSelect5, 25)
			rowProduct("PriceLvl22") = dsDefault.Db.GetDecimal(ProductSelect5, 26)
			rowProduct("PriceLvl23") = dsDefault.Db.GetDecimal(ProductSelect5, 27)
			rowProduct("PriceLvl24") = dsDefault.Db.GetDecimal(ProductSelect5, 28)
			rowProduct("PriceLvl25") = dsDefault.Db.GetDecimal(ProductSelect5, 29)
			rowProduct("PriceLvl26") = dsDefault.Db.GetDecimal(ProductSelect5, 30)
			rowProduct("PriceLvl27") = dsDefault.Db.GetDecimal(ProductSelect5, 31)
			rowProduct("PriceLvl28") = dsDefault.Db.GetDecimal(ProductSelect5, 32)
			rowProduct("PriceLvl29") = dsDefault.Db.GetDecimal(ProductSelect5, 33)
			rowProduct("PriceLvl30") = dsDefault.Db.GetDecimal(ProductSelect5, 34)
			rowProduct("ProductPLUCode") = dsDefault.Db.GetString(ProductSelect5, 35)
			' The EAN barcode is read as a 64-bit integer, unlike the other codes, which are
			' strings.
			rowProduct("ProductEANBarcode") = dsDefault.Db.GetInt64(ProductSelect5, 36)
			rowProduct("ProductAccountingCode") = dsDefault.Db.GetString(ProductSelect5, 37)
			rowProduct("ProductCustomerCode") = dsDefault.Db.GetString(ProductSelect5, 38)
			rowProduct("ProductDescription") = dsDefault.Db.GetString(ProductSelect5, 39)
			rowProduct("ProductBrandName") = dsDefault.Db.GetString(ProductSelect5, 40)
			' Ordinals 41 and 43 to 49 are descriptions from the joined tables. For the
			' left-joined ones, the database returns NULL when the product has no matching row.
			rowProduct("CompanyTypeDesc") = dsDefault.Db.GetString(ProductSelect5, 41)
			rowProduct("ProductTypeOrder") = dsDefault.Db.GetString(ProductSelect5, 42)
			rowProduct("ProductType") = dsDefault.Db.GetString(ProductSelect5, 43)
			rowProduct("ProductPackaging") = dsDefault.Db.GetString(ProductSelect5, 44)
			rowProduct("ProductLocationDescription") = dsDefault.Db.GetString(ProductSelect5, 45)
			rowProduct("ProductAreaDescription") = dsDefault.Db.GetString(ProductSelect5, 46)
			rowProduct("ProductGroupDescription") = dsDefault.Db.GetString(ProductSelect5, 47)
			rowProduct("SpecieDescription") = dsDefault.Db.GetString(ProductSelect5, 48)
			rowProduct("UnitOfMeasureDescription") = dsDefault.Db.GetString(ProductSelect5, 49)
			rowProduct("ProductCost") = dsDefault.Db.GetDecimal(ProductSelect5, 50)
			rowProduct("ProductPrice") = dsDefault.Db.GetDecimal(ProductSelect5, 51)
			rowProduct("ProductOrderWarn") = dsDefault.Db.GetBoolean(ProductSelect5, 52)
			rowProduct("ProductCustomText1") = dsDefault.Db.GetString(ProductSelect5, 53)
			rowProduct("ProductCustomText2") = dsDefault.Db.GetString(ProductSelect5, 54)
			rowProduct("ProductCustomText3") = dsDefault.Db.GetString(ProductSelect5, 55)
			rowProduct("ProductCustomText4") = dsDefault.Db.GetString(ProductSelect5, 56)
			rowProduct("ProductCustomText5") = dsDefault.Db.GetString(ProductSelect5, 57)
			rowProduct("ProductReplacementCode1") = dsDefault.Db.GetString(ProductSelect5, 58)
			rowProduct("ProductReplacementCode2") = dsDefault.Db.GetString(ProductSelect5, 59)
			rowProduct("ProductCurrentQTY") = dsDefault.Db.GetDecimal(ProductSelect5, 60)
			rowProduct("ProductCurrentWeight") = dsDefault.Db.GetDecimal(ProductSelect5, 61)
			rowProduct("ProductTypeID") = dsDefault.Db.GetInt32(ProductSelect5, 62)
			rowProduct("ProductPackagingID") = dsDefault.Db.GetInt32(ProductSelect5, 63)
			' CompanyTypeID at 64 and SpecieCode at 68 are read as 16-bit integers, while the
			' other foreign keys are 32-bit.
			rowProduct("CompanyTypeID") = dsDefault.Db.GetInt16(ProductSelect5, 64)
			rowProduct("CyhperType") = dsDefault.Db.GetString(ProductSelect5, 65)
			rowProduct("ProductLocationID") = dsDefault.Db.GetInt32(ProductSelect5, 66)
			rowProduct("ProductAreaID") = dsDefault.Db.GetInt32(ProductSelect5, 67)
			rowProduct("SpecieCode") = dsDefault.Db.GetInt16(ProductSelect5, 68)
			rowProduct("ProductGroupID") = dsDefault.Db.GetInt32(ProductSelect5, 69)
			rowProduct("UnitOfMeasureID") = dsDefault.Db.GetInt32(ProductSelect5, 70)
			rowProduct("CompanyTypeDesc") = dsDefault.Db.GetString(ProductSelect5, 41)
			rowProduct("ProductType") = dsDefault.Db.GetString(ProductSelect5, 43)
			rowProduct("ProductPackaging") = dsDefault.Db.GetString(ProductSelect5, 44)
			rowProduct("ProductLocationDescription") = dsDefault.Db.GetString(ProductSelect5, 45)
			rowProduct("ProductAreaDescription") = dsDefault.Db.GetString(ProductSelect5, 46)
			rowProduct("ProductGroupDescription") = dsDefault.Db.GetString(ProductSelect5, 47)
			rowProduct("SpecieDescription") = dsDefault.Db.GetString(ProductSelect5, 48)
			rowProduct("UnitOfMeasureDescription") = dsDefault.Db.GetString(ProductSelect5, 49)
		End If
	End Sub

	''' <summary>
	''' Releases the cursor by closing the reader and handing the connection back to the data store.
	''' LoadDataProduct calls it whether or not any row was found.
	''' </summary>
	Private Sub ScanEndProduct()

		ProductSelect5.Close()
		dsDefault.CloseConnection(connProductSelect5)
	End Sub


	''' <summary>
	''' Raises the updating event with the current row and the mode set by the last row load.
	''' </summary>
	Private Sub AfterConfirmProduct()

		Me.OnProductUpdating(New ProductEventArgs(Me.rowProduct, Gx_mode))

	End Sub


	''' <summary>
	''' Creates a detached row with the Product table's schema. DataTable.NewRow does not add the
	''' row to the table.
	''' </summary>
	Private Sub CreateNewRowProduct()
		rowProduct = ProductSet.Product.NewProductRow()
	End Sub

	''' <summary>
	''' Loads a page of all products. A fresh row must exist before the scan starts, because
	''' ScanStartProduct copies the first record into rowProduct straight away.
	''' </summary>
	Private Sub LoadChildProduct(ByVal startRow As Integer, ByVal maxRows As Integer)

		CreateNewRowProduct()

		' Obtain cursor definition and fill in current
		' values.
		'
		ScanStartProduct(startRow, maxRows)
		' maxRows is passed again so the load loop stops at the same limit that the SQL TOP
		' applied.
		LoadDataProduct(maxRows)

	End Sub

	''' <summary>
	''' Drains the open cursor into the dataset, at most maxRows rows when maxRows is not negative,
	''' then closes the cursor.
	''' </summary>
	Private Sub LoadDataProduct(ByVal maxRows As Integer)
		Dim nrows As Integer
		' Load mode on both tables suspends notifications, index maintenance and constraint checks
		' until EndLoadData, which checks constraints on the loaded rows.
		Me.ProductSet.ProductException.BeginLoadData()
		Me.ProductSet.Product.BeginLoadData()
		nrows = 0
		' RcdFound1 was set by the scan that opened the cursor. 0 means the result was empty, and
		' only the cleanup below runs; otherwise the current row is copied into rowProduct again
		' before the loop starts.
		If (Me.RcdFound1 <> 0) Then
			' Scan through data at location.
			ScanLoadProduct()

			' Stop when the scan shows no more rows or the maximum rows are reached.
			Do Until (Me.RcdFound1 = 0) OrElse (nrows = maxRows)
				' nrows counts the rows handed on. With maxRows 10 the loop ends after the tenth
				' row, and with maxRows 0 the body never runs. With a negative maxRows the count
				' never matches, so only the end of the reader stops the loop.
				nrows = nrows + 1
				' The filled row must be handed on before CreateNewRowProduct replaces rowProduct
				' with an empty one.
				LoadRowProduct()
				CreateNewRowProduct()

				' Advancing last means the next loop test checks RcdFound1 for the row just read.
				ScanNextProduct()
			Loop
		End If

		' Closes cursor
		ScanEndProduct()
		' Ends load mode on both tables even when no rows were read, matching the unconditional
		' BeginLoadData calls above.
		Me.ProductSet.ProductException.EndLoadData()
		Me.ProductSet.Product.EndLoadData()
	End Sub

	''' <summary>
	''' The filtered loaders all follow the same pattern: a scan opens the cursor and loads the
	''' first row, then LoadDataProduct drains and closes it. Unlike LoadChildProduct, they do not
	''' call CreateNewRowProduct before the scan.
	''' </summary>
	Private Sub LoadByProductPackagingID(ByVal startRow As Integer, ByVal maxRows As Integer)
		' Obtain cursor definition and fill in current
		' values.
		'
		ScanByProductPackagingID(startRow, maxRows)
		' The same maxRows is passed so the loop limit matches the page requested from the scan.
		LoadDataProduct(maxRows)

	End Sub

	Private Sub LoadByProductTypeID(ByVal startRow As Integer, ByVal maxRows As Integer)
		' Obtain cursor definition and fill in current
		' values.
		'
		ScanByProductTypeID(startRow, maxRows)
		LoadDataProduct(maxRows)

	End Sub

	Private Sub LoadByCompanyTypeID(ByVal startRow As Integer, ByVal maxRows As Integer)
		' Obtain cursor definition and fill in current
		' values.
		'
		ScanByCompanyTypeID(startRow, maxRows)
		LoadDataProduct(maxRows)

	End Sub

	Private Sub LoadByCyhperType(ByVal startRow As Integer, ByVal maxRows As Integer)
		' Obtain cursor definition and fill in current
		' values.
		'
		ScanByCyhperType(startRow, maxRows)
		LoadDataProduct(maxRows)

	End Sub

	Private Sub LoadByProductLocationID(ByVal startRow As Integer, ByVal maxRows As Integer)
		' Obtain cursor definition and fill in current
		' values.
		'
		ScanByProductLocationID(startRow, maxRows)
		LoadDataProduct(maxRows)

	End Sub

	Private Sub LoadBySpecieCode(ByVal startRow As Integer, ByVal maxRows As Integer)
		' Obtain cursor definition and fill in current
		' values.
		'
		ScanBySpecieCode(startRow, maxRows)
		LoadDataProduct(maxRows)

	End Sub

	Private Sub LoadByProductAreaID(ByVal startRow As Integer, ByVal maxRows As Integer)
		' Obtain cursor definition and fill in current
		' values.
		'
		ScanByProductAreaID(startRow, maxRows)
		LoadDataProduct(maxRows)

	End Sub

	Private Sub LoadByProductGroupID(ByVal startRow As Integer, ByVal maxRows As Integer)
		' Obtain cursor definition and fill in current
		' values.
		'
		ScanByProductGroupID(startRow, maxRows)
		LoadDataProduct(maxRows)

	End Sub

	''' <summary>
	''' Like the other filtered loaders, its scan must leave the cursor in the shared fields that
	''' ScanNextProduct and ScanEndProduct use.
	''' </summary>
	Private Sub LoadByUnitOfMeasureID(ByVal startRow As Integer, ByVal maxRows As Integer)
		' Obtain cursor definition and fill in current
		' values.
		'
		ScanByUnitOfMeasureID(startRow, maxRows)
		LoadDataProduct(maxRows)

	End Sub


	''' <summary>
	''' Starts an exception row tied to the product in rowProduct by copying its ProductID, so
	''' rowProduct must already hold a loaded product when this runs.
	''' </summary>
	Private Sub CreateNewRowProductexception()
		rowProductException = ProductSet.ProductException.NewProductExceptionRow()
		rowProductException.ProductID = rowProduct.ProductID

	End Sub

	''' <summary>
	''' Loads the exception rows for the current product. The new row carries that product's ID
	''' before the exception cursor is opened and drained.
	''' </summary>
	Private Sub LoadChildProductexception()

		CreateNewRowProductexception()

		' Obtain cursor definition and fill in current
		' values.
		'
		ScanStartProductexception()
		LoadDataProductexception()

	End Sub

End Class
