Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Imports Microsoft.VisualBasic

Imports Deklarit.Data

Partial Public Class ProductDataAdapter
    Inherits MarshalByRefObject
    Implements System.Data.IDataAdapter
    Implements IProductDataAdapter

#Region "Data Adapter Methods for Updating Table Product"

    ' UPDATE command
    Private Sub UpdateProduct()

        ' All three calls run before any SQL is built, so if one of them throws, no UPDATE reaches
        ' the database and the row is left as it was.
        Me.CheckExtendedTableProduct()
        Me.CheckOptimisticConcurrencyProduct()
        Me.AfterConfirmProduct()

        ' The key is only in the WHERE clause and never in the SET list, so an update can't change
        ' a product's ProductID. Every @name here must match, in order, a parameter added below.
        Const updateSQL As String = " UPDATE [Product] SET [ProductTax]=@ProductTax, [ProductInactive]=@ProductInactive, [ProductWeightBased]=@ProductWeightBased, [ProductWeight]=@ProductWeight, [PriceLvl1]=@PriceLvl1, [PriceLvl2]=@PriceLvl2, [PriceLvl3]=@PriceLvl3, [PriceLvl4]=@PriceLvl4, [PriceLvl5]=@PriceLvl5, [PriceLvl6]=@PriceLvl6, [PriceLvl7]=@PriceLvl7, [PriceLvl8]=@PriceLvl8, [PriceLvl9]=@PriceLvl9, [PriceLvl10]=@PriceLvl10, [PriceLvl11]=@PriceLvl11, [PriceLvl12]=@PriceLvl12, [PriceLvl13]=@PriceLvl13, [PriceLvl14]=@PriceLvl14, [PriceLvl15]=@PriceLvl15, [PriceLvl16]=@PriceLvl16, [PriceLvl17]=@PriceLvl17, [PriceLvl18]=@PriceLvl18, [PriceLvl19]=@PriceLvl19, [PriceLvl20]=@PriceLvl20, [PriceLvl21]=@PriceLvl21, [PriceLvl22]=@PriceLvl22, [PriceLvl23]=@PriceLvl23, [PriceLvl24]=@PriceLvl24, [PriceLvl25]=@PriceLvl25, [PriceLvl26]=@PriceLvl26, [PriceLvl27]=@PriceLvl27, [PriceLvl28]=@PriceLvl28, [PriceLvl29]=@PriceLvl29, [PriceLvl30]=@PriceLvl30, [ProductPLUCode]=@ProductPLUCode, [ProductEANBarcode]=@ProductEANBarcode, [ProductAccountingCode]=@ProductAccountingCode, [ProductCustomerCode]=@ProductCustomerCode, [ProductDescription]=@ProductDescription, [ProductBrandName]=@ProductBrandName, [ProductTypeOrder]=@ProductTypeOrder, [ProductCost]=@ProductCost, [ProductPrice]=@ProductPrice, [ProductOrderWarn]=@ProductOrderWarn, [ProductCustomText1]=@ProductCustomText1, [ProductCustomText2]=@ProductCustomText2, [ProductCustomText3]=@ProductCustomText3, [ProductCustomText4]=@ProductCustomText4, [ProductCustomText5]=@ProductCustomText5, [ProductReplacementCode1]=@ProductReplacementCode1, [ProductReplacementCode2]=@ProductReplacementCode2, [ProductCurrentQTY]=@ProductCurrentQTY, [ProductCurrentWeight]=@ProductCurrentWeight, [ProductTypeID]=@ProductTypeID, [ProductPackagingID]=@ProductPackagingID, [CompanyTypeID]=@CompanyTypeID,  [CyhperType]=@CyhperType, [ProductLocationID]=@ProductLocationID, [ProductAreaID]=@ProductAreaID, [SpecieCode]=@SpecieCode, [ProductGroupID]=@ProductGroupID, [UnitOfMeasureID]=@UnitOfMeasureID  WHERE [ProductID] = @ProductID"
        ' The second argument is passed as False for both statements in this class; the command
        ' comes back with the SQL text above and may already carry parameters.
        Dim cmd As ReadWriteCommand = connDefault.GetCommand(updateSQL, False)

        With cmd.IDbCommand
            ' Parameters are added only when the command has none, so a command that already
            ' carries its list isn't given a second set. A new column therefore needs three
            ' matching edits: its SET entry, its Add call at the right position, and a
            ' SetParameter call with the same index.
            If .Parameters.Count = 0 Then
                .Parameters.Add(New SqlClient.SqlParameter("@ProductTax", SqlDbType.Bit))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductInactive", SqlDbType.Bit))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductWeightBased", SqlDbType.Bit))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductWeight", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl1", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl2", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl3", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl4", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl5", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl6", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl7", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl8", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl9", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl10", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl11", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl12", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl13", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl14", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl15", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl16", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl17", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl18", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl19", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl20", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl21", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl22", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl23", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl24", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl25", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl26", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl27", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl28", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl29", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@PriceLvl30", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductPLUCode", SqlDbType.VarChar, 16))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductEANBarcode", SqlDbType.BigInt))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductAccountingCode", SqlDbType.VarChar, 20))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductCustomerCode", SqlDbType.VarChar, 20))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductDescription", SqlDbType.VarChar, 500))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductBrandName", SqlDbType.VarChar, 50))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductTypeOrder", SqlDbType.VarChar, 50))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductCost", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductPrice", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductOrderWarn", SqlDbType.Bit))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductCustomText1", SqlDbType.VarChar, 20))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductCustomText2", SqlDbType.VarChar, 500))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductCustomText3", SqlDbType.VarChar, 50))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductCustomText4", SqlDbType.VarChar, 50))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductCustomText5", SqlDbType.VarChar, 50))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductReplacementCode1", SqlDbType.VarChar, 16))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductReplacementCode2", SqlDbType.VarChar, 16))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductCurrentQTY", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductCurrentWeight", SqlDbType.Decimal))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductTypeID", SqlDbType.Int))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductPackagingID", SqlDbType.Int))
                .Parameters.Add(New SqlClient.SqlParameter("@CompanyTypeID", SqlDbType.SmallInt))
                .Parameters.Add(New SqlClient.SqlParameter("@CyhperType", SqlDbType.VarChar, 20))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductLocationID", SqlDbType.Int))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductAreaID", SqlDbType.Int))
                .Parameters.Add(New SqlClient.SqlParameter("@SpecieCode", SqlDbType.SmallInt))
                .Parameters.Add(New SqlClient.SqlParameter("@ProductGroupID", SqlDbType.Int))
                .Parameters.Add(New SqlClient.SqlParameter("@UnitOfMeasureID", SqlDbType.Int))
                ' The key goes last, so its index is one past the last SET value. That index is
                ' 62, and the WHERE clause uses it.
                .Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
            End If
        End With ' cmd.idbCommand

        ' The mask is set before ExecuteStmt, and cmd.ForeignKeyError is read just after the
        ' statement runs.
        cmd.ErrorMask = ErrorMask.CheckIntegrityError

        ' Values bind by position, not by name, so each index must equal the position of the
        ' matching Add call above. For example, four flag and weight values take indexes 0 to 3,
        ' so PriceLvl n is at index n+3: PriceLvl1 at 4 and PriceLvl30 at 33. ProductPLUCode
        ' follows at 34. With Option Strict Off, the Object from Item is passed through as it
        ' stands, including DBNull for empty columns.
        cmd.SetParameter(0, rowProduct.Item("ProductTax"))
        cmd.SetParameter(1, rowProduct.Item("ProductInactive"))
        cmd.SetParameter(2, rowProduct.Item("ProductWeightBased"))
        cmd.SetParameter(3, rowProduct.Item("ProductWeight"))
        cmd.SetParameter(4, rowProduct.Item("PriceLvl1"))
        cmd.SetParameter(5, rowProduct.Item("PriceLvl2"))
        cmd.SetParameter(6, rowProduct.Item("PriceLvl3"))
        cmd.SetParameter(7, rowProduct.Item("PriceLvl4"))
        cmd.SetParameter(8, rowProduct.Item("PriceLvl5"))
        cmd.SetParameter(9, rowProduct.Item("PriceLvl6"))
        cmd.SetParameter(10, rowProduct.Item("PriceLvl7"))
        cmd.SetParameter(11, rowProduct.Item("PriceLvl8"))
        cmd.SetParameter(12, rowProduct.Item("PriceLvl9"))
        cmd.SetParameter(13, rowProduct.Item("PriceLvl10"))
        cmd.SetParameter(14, rowProduct.Item("PriceLvl11"))
        cmd.SetParameter(15, rowProduct.Item("PriceLvl12"))
        cmd.SetParameter(16, rowProduct.Item("PriceLvl13"))
        cmd.SetParameter(17, rowProduct.Item("PriceLvl14"))
        cmd.SetParameter(18, rowProduct.Item("PriceLvl15"))
        cmd.SetParameter(19, rowProduct.Item("PriceLvl16"))
        cmd.SetParameter(20, rowProduct.Item("PriceLvl17"))
        cmd.SetParameter(21, rowProduct.Item("PriceLvl18"))
        cmd.SetParameter(22, rowProduct.Item("PriceLvl19"))
        cmd.SetParameter(23, rowProduct.Item("PriceLvl20"))
        cmd.SetParameter(24, rowProduct.Item("PriceLvl21"))
        cmd.SetParameter(25, rowProduct.Item("PriceLvl22"))
        cmd.SetParameter(26, rowProduct.Item("PriceLvl23"))
        cmd.SetParameter(27, rowProduct.Item("PriceLvl24"))
        cmd.SetParameter(28, rowProduct.Item("PriceLvl25"))
        cmd.SetParameter(29, rowProduct.Item("PriceLvl26"))
        cmd.SetParameter(30, rowProduct.Item("PriceLvl27"))
        cmd.SetParameter(31, rowProduct.Item("PriceLvl28"))
        cmd.SetParameter(32, rowProduct.Item("PriceLvl29"))
        cmd.SetParameter(33, rowProduct.Item("PriceLvl30"))
        cmd.SetParameter(34, rowProduct.Item("ProductPLUCode"))
        cmd.SetParameter(35, rowProduct.Item("ProductEANBarcode"))
        cmd.SetParameter(36, rowProduct.Item("ProductAccountingCode"))
        cmd.SetParameter(37, rowProduct.Item("ProductCustomerCode"))
        cmd.SetParameter(38, rowProduct.Item("ProductDescription"))
        cmd.SetParameter(39, rowProduct.Item("ProductBrandName"))
        cmd.SetParameter(40, rowProduct.Item("ProductTypeOrder"))
        cmd.SetParameter(41, rowProduct.Item("ProductCost"))
        cmd.SetParameter(42, rowProduct.Item("ProductPrice"))
        cmd.SetParameter(43, rowProduct.Item("ProductOrderWarn"))
        cmd.SetParameter(44, rowProduct.Item("ProductCustomText1"))
        cmd.SetParameter(45, rowProduct.Item("ProductCustomText2"))
        cmd.SetParameter(46, rowProduct.Item("ProductCustomText3"))
        cmd.SetParameter(47, rowProduct.Item("ProductCustomText4"))
        cmd.SetParameter(48, rowProduct.Item("ProductCustomText5"))
        cmd.SetParameter(49, rowProduct.Item("ProductReplacementCode1"))
        cmd.SetParameter(50, rowProduct.Item("ProductReplacementCode2"))
        cmd.SetParameter(51, rowProduct.Item("ProductCurrentQTY"))
        cmd.SetParameter(52, rowProduct.Item("ProductCurrentWeight"))
        cmd.SetParameter(53, rowProduct.Item("ProductTypeID"))
        cmd.SetParameter(54, rowProduct.Item("ProductPackagingID"))
        cmd.SetParameter(55, rowProduct.Item("CompanyTypeID"))
        cmd.SetParameter(56, rowProduct.Item("CyhperType"))
        cmd.SetParameter(57, rowProduct.Item("ProductLocationID"))
        cmd.SetParameter(58, rowProduct.Item("ProductAreaID"))
        cmd.SetParameter(59, rowProduct.Item("SpecieCode"))
        cmd.SetParameter(60, rowProduct.Item("ProductGroupID"))
        cmd.SetParameter(61, rowProduct.Item("UnitOfMeasureID"))
        ' ProductID is bound from the row's current value to match the WHERE clause; if no row has
        ' that key, the UPDATE simply changes nothing.
        cmd.SetParameter(62, rowProduct.Item("ProductID"))
        cmd.ExecuteStmt()

        ' The integrity check runs only when the statement flagged a foreign key error; otherwise
        ' control goes straight on to the event.
        If cmd.ForeignKeyError = True Then Me.CheckIntegrityErrorsProduct()

        ' The event fires only after the statement has run and any integrity check has passed, and
        ' before the level processing, so listeners see the row as written with
        ' StatementType.Update.
        OnProductUpdated(New ProductEventArgs(Me.rowProduct, System.Data.StatementType.Update))
        ' ProcessLevelProduct runs before EndLevelProduct, matching the order of the calls that
        ' close Delete.
        Me.ProcessLevelProduct()
        Me.EndLevelProduct()

    End Sub ' UpdateProduct

    ' DELETE command
    Private Sub Delete()

        ' The mode is set first so that the checks and controls below run while Gx_mode reads
        ' Delete.
        Gx_mode = StatementType.Delete

        ' As with an update, all checks and nested-level handling run before the DELETE is built,
        ' so a failure in any of them leaves the row in the database.
        Me.CheckOptimisticConcurrencyProduct()
        Me.OnDeleteControlsProduct()
        Me.ProcessNestedLevelProductexception()
        Me.AfterConfirmProduct()


        ' Only the key is compared, so any check on the row's other values has to happen in the
        ' calls above, not in this statement.
        Dim cmd As ReadWriteCommand = connDefault.GetCommand("DELETE FROM [Product]  WHERE [ProductID] = @ProductID", False)

        With cmd.IDbCommand
            ' As in UpdateProduct, the single key parameter is added only when the command has
            ' none.
            If .Parameters.Count = 0 Then
                .Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
            End If
        End With

        ' Set before execution, so ForeignKeyError can be read once the statement has run.
        cmd.ErrorMask = ErrorMask.CheckIntegrityError
        ' The key is read from the row before rowProduct.Delete() below, while the row's current
        ' values can still be read.
        cmd.SetParameter(0, rowProduct.Item("ProductID"))

        cmd.ExecuteStmt()

        ' A foreign key error here routes to CheckDeleteErrorsProduct, not to the update path's
        ' CheckIntegrityErrorsProduct.
        If cmd.ForeignKeyError = True Then
            Me.CheckDeleteErrorsProduct()
        End If

        ' The event fires before the DataRow is deleted, so handlers can still read its values.
        ' After DataRow.Delete, a row's current values can't be read, and a newly added row is
        ' removed from its table altogether.
        OnProductUpdated(New ProductEventArgs(Me.rowProduct, System.Data.StatementType.Delete))
        ' Marks the row as deleted in the DataSet, matching the DELETE just sent. It doesn't issue
        ' more SQL.
        rowProduct.Delete()
        ' Saves the mode as it stands after the checks and event, in case any of them changed it.
        sMode1 = Gx_mode
        ' Forces Delete just for EndLevelProduct, whatever the calls above left in Gx_mode.
        Gx_mode = StatementType.Delete
        Me.EndLevelProduct()
        ' Restores the saved mode, so after Delete returns, Gx_mode holds the value it had before
        ' EndLevelProduct ran.
        Gx_mode = sMode1

    End Sub ' Delete
#End Region

End Class ' ProductDataAdapter
