Imports System.Data.SqlClient
Imports System.Resources
Imports Deklarit.Data
Imports Deklarit.Utils

Partial Public Class ProductDataAdapter
	Inherits MarshalByRefObject
	Implements IDataAdapter, IProductDataAdapter


	'Original properties backup fields

	''' <summary>
	''' Rereads the stored product under an update lock and throws if the row is locked, missing, or
	''' differs in any of its 62 non-key columns from the Original fields. It returns normally only
	''' when everything matches.
	''' </summary>
	Private Sub CheckOptimisticConcurrencyProduct()
		' An inserted row has no stored version to compare, so only updates and other non-insert
		' modes are checked.
		If Gx_mode <> StatementType.Insert Then
			' UPDLOCK keeps other writers off the row from this read until the lock is released.
			' The column order is fixed: ordinal 0 is ProductID and ordinals 1 to 62 line up with
			' the getter calls below, so adding or moving a column means renumbering every
			' comparison.
			Dim cmd As ReadWriteCommand = Me.connDefault.GetCommand("SELECT [ProductID], [ProductTax], [ProductInactive], [ProductWeightBased], [ProductWeight], [PriceLvl1], [PriceLvl2], [PriceLvl3], [PriceLvl4], [PriceLvl5], [PriceLvl6], [PriceLvl7], [PriceLvl8], [PriceLvl9], [PriceLvl10], [PriceLvl11], [PriceLvl12], [PriceLvl13], [PriceLvl14], [PriceLvl15], [PriceLvl16], [PriceLvl17], [PriceLvl18], [PriceLvl19], [PriceLvl20], [PriceLvl21], [PriceLvl22], [PriceLvl23], [PriceLvl24], [PriceLvl25], [PriceLvl26], [PriceLvl27], [PriceLvl28], [PriceLvl29], [PriceLvl30], [ProductPLUCode], [ProductEANBarcode], [ProductAccountingCode], [ProductCustomerCode], [ProductDescription], [ProductBrandName], [ProductTypeOrder], [ProductCost], [ProductPrice], [ProductOrderWarn], [ProductCustomText1], [ProductCustomText2], [ProductCustomText3], [ProductCustomText4], [ProductCustomText5], [ProductReplacementCode1], [ProductReplacementCode2], [ProductCurrentQTY], [ProductCurrentWeight], [ProductTypeID], [ProductPackagingID], [CompanyTypeID], [CyhperType], [ProductLocationID], [ProductAreaID], [SpecieCode], [ProductGroupID], [UnitOfMeasureID] FROM [Product] (UPDLOCK) WHERE [ProductID] = @ProductID ", False)
			' The parameter is added only when the command has none, so a command that already
			' carries @ProductID does not get a second one.
			If cmd.IDbCommand.Parameters.Count = 0 Then
				cmd.IDbCommand.Parameters.Add(New SqlParameter("@ProductID", SqlDbType.Int))
			End If
			cmd.SetParameter(0, Me.rowProduct("ProductID"))

			Dim dr As IDataReader = cmd.FetchData()
			' A locked row is reported before any field is read, and the reader is closed first so
			' it is not left open when the exception propagates.
			If cmd.Locked Then
				dr.Close()
				Throw New ProductDataLockedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "Product"))
			End If
			_Condition = False
			' HasMoreRows is tested first. If the product no longer exists, OrElse short-circuits,
			' no getter touches the empty reader, and the missing row is treated as changed.
			If Not cmd.HasMoreRows OrElse Not m__ProductTaxOriginal.Equals(dsDefault.Db.GetBoolean(dr, 1)) OrElse Not m__ProductInactiveOriginal.Equals(dsDefault.Db.GetBoolean(dr, 2)) OrElse Not m__ProductWeightBasedOriginal.Equals(dsDefault.Db.GetBoolean(dr, 3)) OrElse Not m__ProductWeightOriginal.Equals(dsDefault.Db.GetDecimal(dr, 4)) OrElse Not m__PriceLvl1Original.Equals(dsDefault.Db.GetDecimal(dr, 5)) Then _Condition = True
			' Each following line starts with _Condition OrElse, so once a mismatch is found the
			' remaining comparisons are skipped. For example, if PriceLvl3 was loaded as 10.00 and
			' is now stored as 12.50, ordinal 7 fails here, and every later line short-circuits
			' straight to the throw.
			If _Condition OrElse Not m__PriceLvl2Original.Equals(dsDefault.Db.GetDecimal(dr, 6)) OrElse Not m__PriceLvl3Original.Equals(dsDefault.Db.GetDecimal(dr, 7)) OrElse Not m__PriceLvl4Original.Equals(dsDefault.Db.GetDecimal(dr, 8)) OrElse Not m__PriceLvl5Original.Equals(dsDefault.Db.GetDecimal(dr, 9)) OrElse Not m__PriceLvl6Original.Equals(dsDefault.Db.GetDecimal(dr, 10)) Then _Condition = True
			If _Condition OrElse Not m__PriceLvl7Original.Equals(dsDefault.Db.GetDecimal(dr, 11)) OrElse Not m__PriceLvl8Original.Equals(dsDefault.Db.GetDecimal(dr, 12)) OrElse Not m__PriceLvl9Original.Equals(dsDefault.Db.GetDecimal(dr, 13)) OrElse Not m__PriceLvl10Original.Equals(dsDefault.Db.GetDecimal(dr, 14)) OrElse Not m__PriceLvl11Original.Equals(dsDefault.Db.GetDecimal(dr, 15)) Then _Condition = True
			If _Condition OrElse Not m__PriceLvl12Original.Equals(dsDefault.Db.GetDecimal(dr, 16)) OrElse Not m__PriceLvl13Original.Equals(dsDefault.Db.GetDecimal(dr, 17)) OrElse Not m__PriceLvl14Original.Equals(dsDefault.Db.GetDecimal(dr, 18)) OrElse Not m__PriceLvl15Original.Equals(dsDefault.Db.GetDecimal(dr, 19)) OrElse Not m__PriceLvl16Original.Equals(dsDefault.Db.GetDecimal(dr, 20)) Then _Condition = True
			If _Condition OrElse Not m__PriceLvl17Original.Equals(dsDefault.Db.GetDecimal(dr, 21)) OrElse Not m__PriceLvl18Original.Equals(dsDefault.Db.GetDecimal(dr, 22)) OrElse Not m__PriceLvl19Original.Equals(dsDefault.Db.GetDecimal(dr, 23)) OrElse Not m__PriceLvl20Original.Equals(dsDefault.Db.GetDecimal(dr, 24)) OrElse Not m__PriceLvl21Original.Equals(dsDefault.Db.GetDecimal(dr, 25)) Then _Condition = True
			If _Condition OrElse Not m__PriceLvl22Original.Equals(dsDefault.Db.GetDecimal(dr, 26)) OrElse Not m__PriceLvl23Original.Equals(dsDefault.Db.GetDecimal(dr, 27)) OrElse Not m__PriceLvl24Original.Equals(dsDefault.Db.GetDecimal(dr, 28)) OrElse Not m__PriceLvl25Original.Equals(dsDefault.Db.GetDecimal(dr, 29)) OrElse Not m__PriceLvl26Original.Equals(dsDefault.Db.GetDecimal(dr, 30)) Then _Condition = True
			' Ordinal 35 switches from decimal prices to the first string column, which is why the
			' comparison method changes mid-line.
			If _Condition OrElse Not m__PriceLvl27Original.Equals(dsDefault.Db.GetDecimal(dr, 31)) OrElse Not m__PriceLvl28Original.Equals(dsDefault.Db.GetDecimal(dr, 32)) OrElse Not m__PriceLvl29Original.Equals(dsDefault.Db.GetDecimal(dr, 33)) OrElse Not m__PriceLvl30Original.Equals(dsDefault.Db.GetDecimal(dr, 34)) OrElse Not StringUtil.ObjectStringEquals(m__ProductPLUCodeOriginal, dsDefault.Db.GetString(dr, 35)) Then _Condition = True
			' The EAN barcode is the only Int64 column. The rest of this line compares strings.
			If _Condition OrElse Not m__ProductEANBarcodeOriginal.Equals(dsDefault.Db.GetInt64(dr, 36)) OrElse Not StringUtil.ObjectStringEquals(m__ProductAccountingCodeOriginal, dsDefault.Db.GetString(dr, 37)) OrElse Not StringUtil.ObjectStringEquals(m__ProductCustomerCodeOriginal, dsDefault.Db.GetString(dr, 38)) OrElse Not StringUtil.ObjectStringEquals(m__ProductDescriptionOriginal, dsDefault.Db.GetString(dr, 39)) OrElse Not StringUtil.ObjectStringEquals(m__ProductBrandNameOriginal, dsDefault.Db.GetString(dr, 40)) Then _Condition = True
			If _Condition OrElse Not StringUtil.ObjectStringEquals(m__ProductTypeOrderOriginal, dsDefault.Db.GetString(dr, 41)) OrElse Not m__ProductCostOriginal.Equals(dsDefault.Db.GetDecimal(dr, 42)) OrElse Not m__ProductPriceOriginal.Equals(dsDefault.Db.GetDecimal(dr, 43)) OrElse Not m__ProductOrderWarnOriginal.Equals(dsDefault.Db.GetBoolean(dr, 44)) OrElse Not StringUtil.ObjectStringEquals(m__ProductCustomText1Original, dsDefault.Db.GetString(dr, 45)) Then _Condition = True
			If _Condition OrElse Not StringUtil.ObjectStringEquals(m__ProductCustomText2Original, dsDefault.Db.GetString(dr, 46)) OrElse Not StringUtil.ObjectStringEquals(m__ProductCustomText3Original, dsDefault.Db.GetString(dr, 47)) OrElse Not StringUtil.ObjectStringEquals(m__ProductCustomText4Original, dsDefault.Db.GetString(dr, 48)) OrElse Not StringUtil.ObjectStringEquals(m__ProductCustomText5Original, dsDefault.Db.GetString(dr, 49)) OrElse Not StringUtil.ObjectStringEquals(m__ProductReplacementCode1Original, dsDefault.Db.GetString(dr, 50)) Then _Condition = True
			' The current quantity and weight are stock values, so a stock movement by another
			' user since loading also raises the changed error.
			If _Condition OrElse Not StringUtil.ObjectStringEquals(m__ProductReplacementCode2Original, dsDefault.Db.GetString(dr, 51)) OrElse Not m__ProductCurrentQTYOriginal.Equals(dsDefault.Db.GetDecimal(dr, 52)) OrElse Not m__ProductCurrentWeightOriginal.Equals(dsDefault.Db.GetDecimal(dr, 53)) OrElse Not m__ProductTypeIDOriginal.Equals(dsDefault.Db.GetInt32(dr, 54)) OrElse Not m__ProductPackagingIDOriginal.Equals(dsDefault.Db.GetInt32(dr, 55)) Then _Condition = True
			If _Condition OrElse Not m__CompanyTypeIDOriginal.Equals(dsDefault.Db.GetInt16(dr, 56)) OrElse Not StringUtil.ObjectStringEquals(m__CyhperTypeOriginal, dsDefault.Db.GetString(dr, 57)) OrElse Not m__ProductLocationIDOriginal.Equals(dsDefault.Db.GetInt32(dr, 58)) OrElse Not m__ProductAreaIDOriginal.Equals(dsDefault.Db.GetInt32(dr, 59)) OrElse Not m__SpecieCodeOriginal.Equals(dsDefault.Db.GetInt16(dr, 60)) Then _Condition = True
			' This last line also consumes the accumulated flag, so any earlier mismatch,
			' including a missing row, ends here.
			If _Condition OrElse Not m__ProductGroupIDOriginal.Equals(dsDefault.Db.GetInt32(dr, 61)) OrElse Not m__UnitOfMeasureIDOriginal.Equals(dsDefault.Db.GetInt32(dr, 62)) Then
				' The reader is closed before throwing, matching the lock path.
				dr.Close()
				Throw New ProductDataChangedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "Product"))
			End If
			' Reached only when every column matched, so the caller may go on to write the row.
			dr.Close()
		End If
	End Sub

End Class
