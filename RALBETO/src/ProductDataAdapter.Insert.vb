Option Explicit On 
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports Deklarit.Data

Partial Public Class ProductDataAdapter
	Inherits MarshalByRefObject
	Implements IDataAdapter
	Implements IProductDataAdapter
#Region "Data Members"
#End Region

#Region " Private Methods "

	''' <summary>
	''' Inserts the product held in rowProduct. It runs the pre-insert checks, builds or reuses a
	''' parameterised INSERT plus identity query, and copies the row's values into the parameters by
	''' position. It then executes the batch and either stores the new ProductID or goes into
	''' integrity-error handling. On every path that reaches the end, it raises the update event and
	''' finishes with the level processing calls.
	''' </summary>
	Private Sub InsertProduct()
        ' These three calls run before any SQL is built or sent. An exception from any of them
        ' leaves the method before GetCommand, so nothing is written to the Product table. Keep
        ' them ahead of the command.
        CheckExtendedTableProduct()
        CheckOptimisticConcurrencyProduct()
        AfterConfirmProduct()
        ' ProductID is not in the column list, so the database generates it. Sending SELECT
        ' SCOPE_IDENTITY() in the same batch returns that new identity in the same round trip. It
        ' is the identity created in this scope, so identities created by triggers on other tables
        ' do not replace it. The 62 columns and the 62 VALUES names must stay paired one for one.
        Dim command As ReadWriteCommand = connDefault.GetCommand(" " _
                    + "INSERT INTO [Product] (" _
                    + "[ProductTax], " _
                    + "[ProductInactive], " _
                    + "[ProductWeightBased], " _
                    + "[ProductWeight], " _
                    + "[PriceLvl1], " _
                    + "[PriceLvl2], " _
                    + "[PriceLvl3], " _
                    + "[PriceLvl4], " _
                    + "[PriceLvl5], " _
                    + "[PriceLvl6], " _
                    + "[PriceLvl7], " _
                    + "[PriceLvl8], " _
                    + "[PriceLvl9], " _
                    + "[PriceLvl10], " _
                    + "[PriceLvl11], " _
                    + "[PriceLvl12], " _
                    + "[PriceLvl13], " _
                    + "[PriceLvl14], " _
                    + "[PriceLvl15], " _
                    + "[PriceLvl16], " _
                    + "[PriceLvl17], " _
                    + "[PriceLvl18], " _
                    + "[PriceLvl19], " _
                    + "[PriceLvl20], " _
                    + "[PriceLvl21], " _
                    + "[PriceLvl22], " _
                    + "[PriceLvl23], " _
                    + "[PriceLvl24], " _
                    + "[PriceLvl25], " _
                    + "[PriceLvl26], " _
                    + "[PriceLvl27], " _
                    + "[PriceLvl28], " _
                    + "[PriceLvl29], " _
                    + "[PriceLvl30], " _
                    + "[ProductPLUCode], " _
                    + "[ProductEANBarcode], " _
                    + "[ProductAccountingCode], " _
                    + "[ProductCustomerCode], " _
                    + "[ProductDescription], " _
                    + "[ProductBrandName], " _
                    + "[ProductTypeOrder], " _
                    + "[ProductCost], " _
                    + "[ProductPrice], " _
                    + "[ProductOrderWarn], " _
                    + "[ProductCustomText1], " _
                    + "[ProductCustomText2], " _
                    + "[ProductCustomText3], " _
                    + "[ProductCustomText4], " _
                    + "[ProductCustomText5], " _
                    + "[ProductReplacementCode1], " _
                    + "[ProductReplacementCode2], " _
                    + "[ProductCurrentQTY], " _
                    + "[ProductCurrentWeight], " _
                    + "[ProductTypeID], " _
                    + "[ProductPackagingID], " _
                    + "[CompanyTypeID], " _
                    + "[CyhperType], " _
                    + "[ProductLocationID], " _
                    + "[ProductAreaID], " _
                    + "[SpecieCode], " _
                    + "[ProductGroupID], " _
                    + "[UnitOfMeasureID]" _
                    + ") " _
                    + "VALUES (" _
                    + "@ProductTax, " _
                    + "@ProductInactive, " _
                    + "@ProductWeightBased, " _
                    + "@ProductWeight, " _
                    + "@PriceLvl1, " _
                    + "@PriceLvl2, " _
                    + "@PriceLvl3, " _
                    + "@PriceLvl4, " _
                    + "@PriceLvl5, " _
                    + "@PriceLvl6, " _
                    + "@PriceLvl7, " _
                    + "@PriceLvl8, " _
                    + "@PriceLvl9, " _
                    + "@PriceLvl10, " _
                    + "@PriceLvl11, " _
                    + "@PriceLvl12, " _
                    + "@PriceLvl13, " _
                    + "@PriceLvl14, " _
                    + "@PriceLvl15, " _
                    + "@PriceLvl16, " _
                    + "@PriceLvl17, " _
                    + "@PriceLvl18, " _
                    + "@PriceLvl19, " _
                    + "@PriceLvl20, " _
                    + "@PriceLvl21, " _
                    + "@PriceLvl22, " _
                    + "@PriceLvl23, " _
                    + "@PriceLvl24, " _
                    + "@PriceLvl25, " _
                    + "@PriceLvl26, " _
                    + "@PriceLvl27, " _
                    + "@PriceLvl28, " _
                    + "@PriceLvl29, " _
                    + "@PriceLvl30, " _
                    + "@ProductPLUCode, " _
                    + "@ProductEANBarcode, " _
                    + "@ProductAccountingCode, " _
                    + "@ProductCustomerCode, " _
                    + "@ProductDescription, " _
                    + "@ProductBrandName, " _
                    + "@ProductTypeOrder, " _
                    + "@ProductCost, " _
                    + "@ProductPrice, " _
                    + "@ProductOrderWarn, " _
                    + "@ProductCustomText1, " _
                    + "@ProductCustomText2, " _
                    + "@ProductCustomText3, " _
                    + "@ProductCustomText4, " _
                    + " @ProductCustomText5, " _
                    + "@ProductReplacementCode1, " _
                    + "@ProductReplacementCode2, " _
                    + "@ProductCurrentQTY, " _
                    + "@ProductCurrentWeight, " _
                    + "@ProductTypeID, " _
                    + "@ProductPackagingID, " _
                    + "@CompanyTypeID, " _
                    + "@CyhperType, " _
                    + "@ProductLocationID, " _
                    + "@ProductAreaID, " _
                    + "@SpecieCode, " _
                    + "@ProductGroupID, " _
                    + "@UnitOfMeasureID" _
                    + "); " _
                    + "SELECT SCOPE_IDENTITY()", False)
        ' Parameters are added only when the collection is empty. A command that already carries
        ' its parameters is reused as it is, without duplicates. The order of these Add calls
        ' fixes each parameter's index, and the SetParameter calls below rely on those indexes.
        ' Any column added or removed here must shift both lists together.
        If command.IDbCommand.Parameters.Count = 0 Then
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductTax", SqlDbType.Bit))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductInactive", SqlDbType.Bit))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductWeightBased", SqlDbType.Bit))
            ' The Decimal parameters are declared without precision or scale, so SqlClient infers
            ' them from each value it is given. The same holds for the price levels, cost, price
            ' and current quantity and weight below.
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductWeight", SqlDbType.Decimal))
            ' PriceLvl1 to PriceLvl30 take indexes 4 to 33. PriceLvl n sits at index n + 3, so
            ' PriceLvl1 is 4 and PriceLvl30 is 33.
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl1", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl2", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl3", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl4", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl5", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl6", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl7", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl8", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl9", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl10", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl11", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl12", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl13", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl14", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl15", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl16", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl17", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl18", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl19", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl20", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl21", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl22", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl23", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl24", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl25", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl26", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl27", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl28", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl29", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@PriceLvl30", SqlDbType.Decimal))
            ' The VarChar sizes set the maximum length sent for each text value. The PLU and
            ' replacement codes allow 16 characters, the accounting, customer, CyhperType and
            ' first custom text values allow 20, and the description and second custom text allow
            ' 500.
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductPLUCode", SqlDbType.VarChar, 16))
            ' The barcode is sent as a 64-bit integer. A 13-digit EAN such as 4006381333931 is
            ' well above Int32's 2,147,483,647 but fits in BigInt. Leading zeros of a code are not
            ' kept in a numeric value.
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductEANBarcode", SqlDbType.BigInt))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductAccountingCode", SqlDbType.VarChar, 20))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductCustomerCode", SqlDbType.VarChar, 20))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductDescription", SqlDbType.VarChar, 500))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductBrandName", SqlDbType.VarChar, 50))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductTypeOrder", SqlDbType.VarChar, 50))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductCost", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductPrice", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductOrderWarn", SqlDbType.Bit))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductCustomText1", SqlDbType.VarChar, 20))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductCustomText2", SqlDbType.VarChar, 500))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductCustomText3", SqlDbType.VarChar, 50))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductCustomText4", SqlDbType.VarChar, 50))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductCustomText5", SqlDbType.VarChar, 50))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductReplacementCode1", SqlDbType.VarChar, 16))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductReplacementCode2", SqlDbType.VarChar, 16))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductCurrentQTY", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductCurrentWeight", SqlDbType.Decimal))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductTypeID", SqlDbType.Int))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductPackagingID", SqlDbType.Int))
            ' CompanyTypeID and SpecieCode are 16-bit, so their values must lie between -32768 and
            ' 32767. The other ID parameters are 32-bit Int.
            command.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTypeID", SqlDbType.SmallInt))
            command.IDbCommand.Parameters.Add(New SqlParameter("@CyhperType", SqlDbType.VarChar, 20))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductLocationID", SqlDbType.Int))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductAreaID", SqlDbType.Int))
            command.IDbCommand.Parameters.Add(New SqlParameter("@SpecieCode", SqlDbType.SmallInt))
            command.IDbCommand.Parameters.Add(New SqlParameter("@ProductGroupID", SqlDbType.Int))
            command.IDbCommand.Parameters.Add(New SqlParameter("@UnitOfMeasureID", SqlDbType.Int))
        End If
        ' The mask is set before FetchData, so it applies to this execution. After the fetch, the
        ' method branches on the command's ForeignKeyError and DupKey flags.
        command.ErrorMask = CType(2, ErrorMask)
        ' Each index must match the Add order above, and each column name must exist in
        ' rowProduct. A DataRow indexer throws ArgumentException for an unknown column name.
        ' Indexes run from 0 for ProductTax to 61 for UnitOfMeasureID, which gives 62 values for
        ' the 62 placeholders.
        command.SetParameter(0, rowProduct("ProductTax"))
        command.SetParameter(1, rowProduct("ProductInactive"))
        command.SetParameter(2, rowProduct("ProductWeightBased"))
        command.SetParameter(3, rowProduct("ProductWeight"))
        command.SetParameter(4, rowProduct("PriceLvl1"))
        command.SetParameter(5, rowProduct("PriceLvl2"))
        command.SetParameter(6, rowProduct("PriceLvl3"))
        command.SetParameter(7, rowProduct("PriceLvl4"))
        command.SetParameter(8, rowProduct("PriceLvl5"))
        command.SetParameter(9, rowProduct("PriceLvl6"))
        command.SetParameter(10, rowProduct("PriceLvl7"))
        command.SetParameter(11, rowProduct("PriceLvl8"))
        command.SetParameter(12, rowProduct("PriceLvl9"))
        command.SetParameter(13, rowProduct("PriceLvl10"))
        command.SetParameter(14, rowProduct("PriceLvl11"))
        command.SetParameter(15, rowProduct("PriceLvl12"))
        command.SetParameter(16, rowProduct("PriceLvl13"))
        command.SetParameter(17, rowProduct("PriceLvl14"))
        command.SetParameter(18, rowProduct("PriceLvl15"))
        command.SetParameter(19, rowProduct("PriceLvl16"))
        command.SetParameter(20, rowProduct("PriceLvl17"))
        command.SetParameter(21, rowProduct("PriceLvl18"))
        command.SetParameter(22, rowProduct("PriceLvl19"))
        command.SetParameter(23, rowProduct("PriceLvl20"))
        command.SetParameter(24, rowProduct("PriceLvl21"))
        command.SetParameter(25, rowProduct("PriceLvl22"))
        command.SetParameter(26, rowProduct("PriceLvl23"))
        command.SetParameter(27, rowProduct("PriceLvl24"))
        command.SetParameter(28, rowProduct("PriceLvl25"))
        command.SetParameter(29, rowProduct("PriceLvl26"))
        command.SetParameter(30, rowProduct("PriceLvl27"))
        command.SetParameter(31, rowProduct("PriceLvl28"))
        command.SetParameter(32, rowProduct("PriceLvl29"))
        command.SetParameter(33, rowProduct("PriceLvl30"))
        command.SetParameter(34, rowProduct("ProductPLUCode"))
        command.SetParameter(35, rowProduct("ProductEANBarcode"))
        command.SetParameter(36, rowProduct("ProductAccountingCode"))
        command.SetParameter(37, rowProduct("ProductCustomerCode"))
        command.SetParameter(38, rowProduct("ProductDescription"))
        command.SetParameter(39, rowProduct("ProductBrandName"))
        command.SetParameter(40, rowProduct("ProductTypeOrder"))
        command.SetParameter(41, rowProduct("ProductCost"))
        command.SetParameter(42, rowProduct("ProductPrice"))
        command.SetParameter(43, rowProduct("ProductOrderWarn"))
        command.SetParameter(44, rowProduct("ProductCustomText1"))
        command.SetParameter(45, rowProduct("ProductCustomText2"))
        command.SetParameter(46, rowProduct("ProductCustomText3"))
        command.SetParameter(47, rowProduct("ProductCustomText4"))
        command.SetParameter(48, rowProduct("ProductCustomText5"))
        command.SetParameter(49, rowProduct("ProductReplacementCode1"))
        command.SetParameter(50, rowProduct("ProductReplacementCode2"))
        command.SetParameter(51, rowProduct("ProductCurrentQTY"))
        command.SetParameter(52, rowProduct("ProductCurrentWeight"))
        command.SetParameter(53, rowProduct("ProductTypeID"))
        command.SetParameter(54, rowProduct("ProductPackagingID"))
        command.SetParameter(55, rowProduct("CompanyTypeID"))
        command.SetParameter(56, rowProduct("CyhperType"))
        command.SetParameter(57, rowProduct("ProductLocationID"))
        command.SetParameter(58, rowProduct("ProductAreaID"))
        command.SetParameter(59, rowProduct("SpecieCode"))
        command.SetParameter(60, rowProduct("ProductGroupID"))
        command.SetParameter(61, rowProduct("UnitOfMeasureID"))
        ' Executes the INSERT and SELECT batch. The returned reader's first column carries the
        ' SCOPE_IDENTITY result that the next branch reads.
        Dim reader As IDataReader = command.FetchData()
        ' Both flags are Booleans, so And gives a logical result. The identity is read only when
        ' neither a foreign key error nor a duplicate key was reported. Otherwise rowProduct keeps
        ' whatever ProductID it already held.
        Try
        If Not command.ForeignKeyError And Not command.DupKey Then
            ' SCOPE_IDENTITY() returns a numeric(38,0) value in SQL Server, so it is read as
            ' Decimal and then narrowed. For example, 1057D becomes 1057. A value above
            ' 2,147,483,647 would make Convert.ToInt32 throw OverflowException.
            rowProduct.ProductID = Convert.ToInt32(reader.GetDecimal(0))

        End If
        Finally
            ' Closed on every path, whether or not the identity value was read.
            reader.Close()
        End Try
        ' A duplicate key fails the insert, and Update rolls the transaction back.
        If command.DupKey Then
            Throw New Deklarit.DuplicateKeyException(resourceManager.GetString("noupdate"))
        End If
        ' Evaluated independently of the branch above. Integrity error handling runs only when the
        ' command flagged a foreign key error, and in that case no ProductID was copied into the
        ' row.
        If command.ForeignKeyError Then
            CheckIntegrityErrorsProduct()
        End If
        ' Raised on every path that reaches this line, including after a flagged foreign key
        ' error. The event arguments carry rowProduct, which holds the new ProductID only when the
        ' insert succeeded, and StatementType.Insert so listeners can tell this from other
        ' statements.
        OnProductUpdated(New ProductEventArgs(rowProduct, StatementType.Insert))
        ' Called after the update event and before EndLevelProduct. This order is kept for every
        ' insert, whatever the outcome of the flags above.
        ProcessLevelProduct()
        EndLevelProduct()
    End Sub
#End Region

End Class
