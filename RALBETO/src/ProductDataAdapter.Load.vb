Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Utils

Partial Public Class ProductDataAdapter
    Inherits System.MarshalByRefObject
    Implements System.Data.IDataAdapter
    Implements IProductDataAdapter

#Region "Private methods"

    ''' <summary>
    ''' Copies every product column of Me.rowProduct into its matching m__...Original field and sets
    ''' Gx_mode and _Gxremove from the row's state. All of these values come from Me.rowProduct, so
    ''' that field must hold the row before this method is called. When the row is Deleted, the
    ''' method also replaces Me.rowProduct. Any code that reads rowProduct afterwards, LoadProduct
    ''' included, then works on the replacement row instead of the one first assigned.
    ''' </summary>
    Private Sub ReadRowProduct()

        ' Gx_mode is whatever Mode.FromRowState returns for the row's RowState, so Added,
        ' Modified, Deleted and Unchanged rows can each give a different mode. It is set before
        ' any value is read, and nothing later in this method changes it.
        Me.Gx_mode = Mode.FromRowState(Me.rowProduct.RowState)

        ' ADO.NET keeps an Original version for Unchanged, Modified and Deleted rows but not for
        ' Added ones, and asking an Added row for DataRowVersion.Original throws. This test sends
        ' Added rows to the branch that reads without naming a version. Both branches must list
        ' the same columns; a column added to only one branch leaves its field unset for the other
        ' kind of row.
        If (Me.rowProduct.RowState <> DataRowState.Added) Then
            ' Original values are what the row held when it was filled or last accepted, not later
            ' edits. For example, a product loaded with ProductPrice 10 and then edited to 12 is
            ' Modified: m__ProductPriceOriginal receives 10 while the row still shows 12. Each
            ' column name must match the dataset column exactly, because an unknown name throws at
            ' run time.
            Me.m__ProductTaxOriginal = rowProduct("ProductTax", DataRowVersion.Original)
            Me.m__ProductInactiveOriginal = rowProduct("ProductInactive", DataRowVersion.Original)
            Me.m__ProductWeightBasedOriginal = rowProduct("ProductWeightBased", DataRowVersion.Original)
            Me.m__ProductWeightOriginal = rowProduct("ProductWeight", DataRowVersion.Original)
            Me.m__PriceLvl1Original = rowProduct("PriceLvl1", DataRowVersion.Original)
            Me.m__PriceLvl2Original = rowProduct("PriceLvl2", DataRowVersion.Original)
            Me.m__PriceLvl3Original = rowProduct("PriceLvl3", DataRowVersion.Original)
            Me.m__PriceLvl4Original = rowProduct("PriceLvl4", DataRowVersion.Original)
            Me.m__PriceLvl5Original = rowProduct("PriceLvl5", DataRowVersion.Original)
            Me.m__PriceLvl6Original = rowProduct("PriceLvl6", DataRowVersion.Original)
            Me.m__PriceLvl7Original = rowProduct("PriceLvl7", DataRowVersion.Original)
            Me.m__PriceLvl8Original = rowProduct("PriceLvl8", DataRowVersion.Original)
            Me.m__PriceLvl9Original = rowProduct("PriceLvl9", DataRowVersion.Original)
            Me.m__PriceLvl10Original = rowProduct("PriceLvl10", DataRowVersion.Original)
            Me.m__PriceLvl11Original = rowProduct("PriceLvl11", DataRowVersion.Original)
            Me.m__PriceLvl12Original = rowProduct("PriceLvl12", DataRowVersion.Original)
            Me.m__PriceLvl13Original = rowProduct("PriceLvl13", DataRowVersion.Original)
            Me.m__PriceLvl14Original = rowProduct("PriceLvl14", DataRowVersion.Original)
            Me.m__PriceLvl15Original = rowProduct("PriceLvl15", DataRowVersion.Original)
            Me.m__PriceLvl16Original = rowProduct("PriceLvl16", DataRowVersion.Original)
            Me.m__PriceLvl17Original = rowProduct("PriceLvl17", DataRowVersion.Original)
            Me.m__PriceLvl18Original = rowProduct("PriceLvl18", DataRowVersion.Original)
            Me.m__PriceLvl19Original = rowProduct("PriceLvl19", DataRowVersion.Original)
            Me.m__PriceLvl20Original = rowProduct("PriceLvl20", DataRowVersion.Original)
            Me.m__PriceLvl21Original = rowProduct("PriceLvl21", DataRowVersion.Original)
            Me.m__PriceLvl22Original = rowProduct("PriceLvl22", DataRowVersion.Original)
            Me.m__PriceLvl23Original = rowProduct("PriceLvl23", DataRowVersion.Original)
            Me.m__PriceLvl24Original = rowProduct("PriceLvl24", DataRowVersion.Original)
            Me.m__PriceLvl25Original = rowProduct("PriceLvl25", DataRowVersion.Original)
            Me.m__PriceLvl26Original = rowProduct("PriceLvl26", DataRowVersion.Original)
            Me.m__PriceLvl27Original = rowProduct("PriceLvl27", DataRowVersion.Original)
            Me.m__PriceLvl28Original = rowProduct("PriceLvl28", DataRowVersion.Original)
            Me.m__PriceLvl29Original = rowProduct("PriceLvl29", DataRowVersion.Original)
            Me.m__PriceLvl30Original = rowProduct("PriceLvl30", DataRowVersion.Original)
            Me.m__ProductPLUCodeOriginal = rowProduct("ProductPLUCode", DataRowVersion.Original)
            Me.m__ProductEANBarcodeOriginal = rowProduct("ProductEANBarcode", DataRowVersion.Original)
            Me.m__ProductAccountingCodeOriginal = rowProduct("ProductAccountingCode", DataRowVersion.Original)
            Me.m__ProductCustomerCodeOriginal = rowProduct("ProductCustomerCode", DataRowVersion.Original)
            Me.m__ProductDescriptionOriginal = rowProduct("ProductDescription", DataRowVersion.Original)
            Me.m__ProductBrandNameOriginal = rowProduct("ProductBrandName", DataRowVersion.Original)
            Me.m__ProductTypeOrderOriginal = rowProduct("ProductTypeOrder", DataRowVersion.Original)
            Me.m__ProductCostOriginal = rowProduct("ProductCost", DataRowVersion.Original)
            Me.m__ProductPriceOriginal = rowProduct("ProductPrice", DataRowVersion.Original)
            Me.m__ProductOrderWarnOriginal = rowProduct("ProductOrderWarn", DataRowVersion.Original)
            Me.m__ProductCustomText1Original = rowProduct("ProductCustomText1", DataRowVersion.Original)
            Me.m__ProductCustomText2Original = rowProduct("ProductCustomText2", DataRowVersion.Original)
            Me.m__ProductCustomText3Original = rowProduct("ProductCustomText3", DataRowVersion.Original)
            Me.m__ProductCustomText4Original = rowProduct("ProductCustomText4", DataRowVersion.Original)
            Me.m__ProductCustomText5Original = rowProduct("ProductCustomText5", DataRowVersion.Original)
            Me.m__ProductReplacementCode1Original = rowProduct("ProductReplacementCode1", DataRowVersion.Original)
            Me.m__ProductReplacementCode2Original = rowProduct("ProductReplacementCode2", DataRowVersion.Original)
            Me.m__ProductCurrentQTYOriginal = rowProduct("ProductCurrentQTY", DataRowVersion.Original)
            Me.m__ProductCurrentWeightOriginal = rowProduct("ProductCurrentWeight", DataRowVersion.Original)
            ' All of these key columns except CyhperType are the keys that LoadProduct uses to
            ' fetch descriptions, so their saved originals record which lookup rows the product
            ' pointed to before any edit.
            Me.m__ProductTypeIDOriginal = rowProduct("ProductTypeID", DataRowVersion.Original)
            Me.m__ProductPackagingIDOriginal = rowProduct("ProductPackagingID", DataRowVersion.Original)
            Me.m__CompanyTypeIDOriginal = rowProduct("CompanyTypeID", DataRowVersion.Original)
            Me.m__CyhperTypeOriginal = rowProduct("CyhperType", DataRowVersion.Original)
            Me.m__ProductLocationIDOriginal = rowProduct("ProductLocationID", DataRowVersion.Original)
            Me.m__ProductAreaIDOriginal = rowProduct("ProductAreaID", DataRowVersion.Original)
            Me.m__SpecieCodeOriginal = rowProduct("SpecieCode", DataRowVersion.Original)
            Me.m__ProductGroupIDOriginal = rowProduct("ProductGroupID", DataRowVersion.Original)
            Me.m__UnitOfMeasureIDOriginal = rowProduct("UnitOfMeasureID", DataRowVersion.Original)
            
        Else
            ' A new row has no earlier version, so its present values stand in as the originals. A
            ' product added with ProductPrice 12 gets m__ProductPriceOriginal = 12, equal to the
            ' row's own value. Reading without a version uses ADO.NET's default version, which is
            ' Proposed while an edit is open and Current otherwise.
            Me.m__ProductTaxOriginal = rowProduct("ProductTax")
            Me.m__ProductInactiveOriginal = rowProduct("ProductInactive")
            Me.m__ProductWeightBasedOriginal = rowProduct("ProductWeightBased")
            Me.m__ProductWeightOriginal = rowProduct("ProductWeight")
            Me.m__PriceLvl1Original = rowProduct("PriceLvl1")
            Me.m__PriceLvl2Original = rowProduct("PriceLvl2")
            Me.m__PriceLvl3Original = rowProduct("PriceLvl3")
            Me.m__PriceLvl4Original = rowProduct("PriceLvl4")
            Me.m__PriceLvl5Original = rowProduct("PriceLvl5")
            Me.m__PriceLvl6Original = rowProduct("PriceLvl6")
            Me.m__PriceLvl7Original = rowProduct("PriceLvl7")
            Me.m__PriceLvl8Original = rowProduct("PriceLvl8")
            Me.m__PriceLvl9Original = rowProduct("PriceLvl9")
            Me.m__PriceLvl10Original = rowProduct("PriceLvl10")
            Me.m__PriceLvl11Original = rowProduct("PriceLvl11")
            Me.m__PriceLvl12Original = rowProduct("PriceLvl12")
            Me.m__PriceLvl13Original = rowProduct("PriceLvl13")
            Me.m__PriceLvl14Original = rowProduct("PriceLvl14")
            Me.m__PriceLvl15Original = rowProduct("PriceLvl15")
            Me.m__PriceLvl16Original = rowProduct("PriceLvl16")
            Me.m__PriceLvl17Original = rowProduct("PriceLvl17")
            Me.m__PriceLvl18Original = rowProduct("PriceLvl18")
            Me.m__PriceLvl19Original = rowProduct("PriceLvl19")
            Me.m__PriceLvl20Original = rowProduct("PriceLvl20")
            Me.m__PriceLvl21Original = rowProduct("PriceLvl21")
            Me.m__PriceLvl22Original = rowProduct("PriceLvl22")
            Me.m__PriceLvl23Original = rowProduct("PriceLvl23")
            Me.m__PriceLvl24Original = rowProduct("PriceLvl24")
            Me.m__PriceLvl25Original = rowProduct("PriceLvl25")
            Me.m__PriceLvl26Original = rowProduct("PriceLvl26")
            Me.m__PriceLvl27Original = rowProduct("PriceLvl27")
            Me.m__PriceLvl28Original = rowProduct("PriceLvl28")
            Me.m__PriceLvl29Original = rowProduct("PriceLvl29")
            Me.m__PriceLvl30Original = rowProduct("PriceLvl30")
            Me.m__ProductPLUCodeOriginal = rowProduct("ProductPLUCode")
            Me.m__ProductEANBarcodeOriginal = rowProduct("ProductEANBarcode")
            Me.m__ProductAccountingCodeOriginal = rowProduct("ProductAccountingCode")
            Me.m__ProductCustomerCodeOriginal = rowProduct("ProductCustomerCode")
            Me.m__ProductDescriptionOriginal = rowProduct("ProductDescription")
            Me.m__ProductBrandNameOriginal = rowProduct("ProductBrandName")
            Me.m__ProductTypeOrderOriginal = rowProduct("ProductTypeOrder")
            Me.m__ProductCostOriginal = rowProduct("ProductCost")
            Me.m__ProductPriceOriginal = rowProduct("ProductPrice")
            Me.m__ProductOrderWarnOriginal = rowProduct("ProductOrderWarn")
            Me.m__ProductCustomText1Original = rowProduct("ProductCustomText1")
            Me.m__ProductCustomText2Original = rowProduct("ProductCustomText2")
            Me.m__ProductCustomText3Original = rowProduct("ProductCustomText3")
            Me.m__ProductCustomText4Original = rowProduct("ProductCustomText4")
            Me.m__ProductCustomText5Original = rowProduct("ProductCustomText5")
            Me.m__ProductReplacementCode1Original = rowProduct("ProductReplacementCode1")
            Me.m__ProductReplacementCode2Original = rowProduct("ProductReplacementCode2")
            Me.m__ProductCurrentQTYOriginal = rowProduct("ProductCurrentQTY")
            Me.m__ProductCurrentWeightOriginal = rowProduct("ProductCurrentWeight")
            Me.m__ProductTypeIDOriginal = rowProduct("ProductTypeID")
            Me.m__ProductPackagingIDOriginal = rowProduct("ProductPackagingID")
            Me.m__CompanyTypeIDOriginal = rowProduct("CompanyTypeID")
            Me.m__CyhperTypeOriginal = rowProduct("CyhperType")
            Me.m__ProductLocationIDOriginal = rowProduct("ProductLocationID")
            Me.m__ProductAreaIDOriginal = rowProduct("ProductAreaID")
            Me.m__SpecieCodeOriginal = rowProduct("SpecieCode")
            Me.m__ProductGroupIDOriginal = rowProduct("ProductGroupID")
            Me.m__UnitOfMeasureIDOriginal = rowProduct("UnitOfMeasureID")
            
        End If

        ' _Gxremove is worked out from the row passed in, before the swap below, so it records
        ' whether that row was Deleted whatever the replacement row turns out to be.
        Me._Gxremove = (Me.rowProduct.RowState = DataRowState.Deleted)
        If (Me._Gxremove) Then
            ' A Deleted DataRow throws DeletedRowInaccessibleException when a column is read
            ' without DataRowVersion.Original. rowProduct is therefore replaced with the row that
            ' DataSetUtil.CloneOriginalDataRow returns for it, cast back to
            ' ProductDataSet.ProductRow, so that later plain rowProduct(column) reads go to that
            ' returned row.
            rowProduct = CType(DataSetUtil.CloneOriginalDataRow(Me.rowProduct), ProductDataSet.ProductRow)
        End If
    End Sub

    ''' <summary>
    ''' Fills the display columns of Me.rowProduct by looking up each key in its own table, one
    ''' single-row query after another. Each query runs on its own read-only connection taken from
    ''' dsDefault, and that connection is handed back before the next lookup starts. Company type,
    ''' location, area, group, species and unit of measure are guarded: a null key writes "" without
    ''' running a query. Product type and packaging are always queried. In every lookup, a key with
    ''' no matching row leaves the description column holding whatever value it had before.
    ''' </summary>
    Private Sub LoadProduct()

        Dim commandCompanyTypeDesc As ReadOnlyCommand
        Dim drCompanyTypeDesc As IDataReader
        Dim conCompanyTypeDesc As ReadOnlyConnection
        ' Null-key path: no connection is opened and CompanyTypeDesc becomes an empty string, so a
        ' product without a company type shows a blank.
        If (Not Me.rowProduct.IsCompanyTypeIDNull()) Then
            ' The connection taken here is handed back through CloseConnection at the end of this
            ' branch. Nothing links the lookups except dsDefault.
            conCompanyTypeDesc = Me.dsDefault.GetReadOnlyConnection

            ' NOLOCK is the SQL Server table hint for reading without taking shared locks. The
            ' query does not wait on writers, but it can return data that is not yet committed.
            ' The key is passed as a parameter, not pasted into the SQL text. Only the first
            ' column of the first returned row is used.
            commandCompanyTypeDesc = conCompanyTypeDesc.GetCommand("SELECT [CompanyTypeDesc] FROM [CompanyType] (NOLOCK) WHERE [CompanyTypeID] = @CompanyTypeID ", False)
            ' The parameter is added only when the command has none, so a command that already
            ' carries @CompanyTypeID does not get a second one. SetParameter(0, ...) then fills
            ' that parameter by position.
            If (commandCompanyTypeDesc.IDbCommand.Parameters.Count = 0) Then
                ' SmallInt is a 16-bit type, so a CompanyTypeID outside -32768 to 32767 cannot be
                ' sent through this parameter.
                commandCompanyTypeDesc.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyTypeID", SqlDbType.SmallInt))
            End If

            commandCompanyTypeDesc.SetParameter(0, Me.rowProduct("CompanyTypeID"))
            drCompanyTypeDesc = commandCompanyTypeDesc.FetchData
            ' The description is written only when HasMoreRows is true. A CompanyTypeID with no
            ' row in CompanyType therefore leaves CompanyTypeDesc unchanged rather than clearing
            ' it.
            If commandCompanyTypeDesc.HasMoreRows Then
                ' Db.GetString reads column 0, the single column that the SELECT names.
                Me.rowProduct("CompanyTypeDesc") = Me.dsDefault.Db.GetString(drCompanyTypeDesc, 0)
            End If

            ' The reader is closed before its connection is handed back. Both steps happen only on
            ' this path, because only this path opened them.
            drCompanyTypeDesc.Close()
            Me.dsDefault.CloseConnection(conCompanyTypeDesc)
        Else
            ' An empty string, not DBNull, is stored, so code that reads this column after a null
            ' key gets "".
            Me.rowProduct("CompanyTypeDesc") = ""
        End If

        Dim commandProductType As ReadOnlyCommand
        Dim rProductType As IDataReader
        Dim conProductType As ReadOnlyConnection

        ' This block has no null test. The ProductType query runs for every row with whatever
        ' ProductTypeID holds, and ProductType is never set to "" the way the guarded descriptions
        ' are.
        conProductType = Me.dsDefault.GetReadOnlyConnection

        commandProductType = conProductType.GetCommand("SELECT [ProductType] FROM [ProductType] (NOLOCK) WHERE [ProductTypeID] = @ProductTypeID ", False)
        If (commandProductType.IDbCommand.Parameters.Count = 0) Then
            ' Int is a 32-bit parameter, so ProductTypeID is sent as a full integer, unlike the
            ' SmallInt company type key.
            commandProductType.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductTypeID", SqlDbType.Int))
        End If

        commandProductType.SetParameter(0, Me.rowProduct("ProductTypeID"))
        rProductType = commandProductType.FetchData
        ' When no ProductType row matches, the ProductType column keeps its previous value.
        If commandProductType.HasMoreRows Then
            Me.rowProduct("ProductType") = Me.dsDefault.Db.GetString(rProductType, 0)
        End If

        ' The reader is closed before the connection goes back to dsDefault, the same order that
        ' every other lookup uses.
        rProductType.Close()
        Me.dsDefault.CloseConnection(conProductType)

        Dim commandProductPackaging As ReadOnlyCommand
        Dim rProductPackaging As IDataReader
        Dim conProductPackaging As ReadOnlyConnection

        ' This lookup follows the same unguarded pattern as the product type lookup, keyed by
        ' ProductPackagingID with an Int parameter. Without a matching row, ProductPackaging keeps
        ' its previous value.
        conProductPackaging = Me.dsDefault.GetReadOnlyConnection

        commandProductPackaging = conProductPackaging.GetCommand("SELECT [ProductPackaging] FROM [ProductPackaging] (NOLOCK) WHERE [ProductPackagingID] = @ProductPackagingID ", False)
        If (commandProductPackaging.IDbCommand.Parameters.Count = 0) Then
            commandProductPackaging.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductPackagingID", SqlDbType.Int))
        End If

        commandProductPackaging.SetParameter(0, Me.rowProduct("ProductPackagingID"))
        rProductPackaging = commandProductPackaging.FetchData
        If commandProductPackaging.HasMoreRows Then
            Me.rowProduct("ProductPackaging") = Me.dsDefault.Db.GetString(rProductPackaging, 0)
        End If

        rProductPackaging.Close()
        Me.dsDefault.CloseConnection(conProductPackaging)

        'FEA022 Start
        Dim commandProductLocationDescription As ReadOnlyCommand
        ' The location lookup follows the company type pattern: a null ProductLocationID gives "",
        ' and a missing row leaves ProductLocationDescription as it was.
        Dim drProductLocationDescription As IDataReader
        Dim conProductLocationDescription As ReadOnlyConnection
        If (Not Me.rowProduct.IsProductLocationIDNull()) Then
            conProductLocationDescription = Me.dsDefault.GetReadOnlyConnection

            commandProductLocationDescription = conProductLocationDescription.GetCommand("SELECT [ProductLocationDescription] FROM [ProductLocation] (NOLOCK) WHERE [ProductLocationID] = @ProductLocationID ", False)
            If (commandProductLocationDescription.IDbCommand.Parameters.Count = 0) Then
                ' ProductLocationID goes as an Int and must be a 32-bit value.
                commandProductLocationDescription.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductLocationID", SqlDbType.Int))
            End If

            commandProductLocationDescription.SetParameter(0, Me.rowProduct("ProductLocationID"))
            drProductLocationDescription = commandProductLocationDescription.FetchData
            If commandProductLocationDescription.HasMoreRows Then
                Me.rowProduct("ProductLocationDescription") = Me.dsDefault.Db.GetString(drProductLocationDescription, 0)
            End If

            drProductLocationDescription.Close()
            Me.dsDefault.CloseConnection(conProductLocationDescription)
        Else
            ' A blank location description is written only for a null key, never for a key that
            ' simply finds no row.
            Me.rowProduct("ProductLocationDescription") = ""
        End If
        'FEA022 End

        'FEA023 Start
        Dim commandProductAreaDescription As ReadOnlyCommand
        ' The area lookup has the same guarded shape, keyed by ProductAreaID with an Int
        ' parameter, and writes to ProductAreaDescription.
        Dim drProductAreaDescription As IDataReader
        Dim conProductAreaDescription As ReadOnlyConnection
        If (Not Me.rowProduct.IsProductAreaIDNull()) Then
            conProductAreaDescription = Me.dsDefault.GetReadOnlyConnection

            commandProductAreaDescription = conProductAreaDescription.GetCommand("SELECT [ProductAreaDescription] FROM [ProductArea] (NOLOCK) WHERE [ProductAreaID] = @ProductAreaID ", False)
            If (commandProductAreaDescription.IDbCommand.Parameters.Count = 0) Then
                commandProductAreaDescription.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductAreaID", SqlDbType.Int))
            End If

            commandProductAreaDescription.SetParameter(0, Me.rowProduct("ProductAreaID"))
            drProductAreaDescription = commandProductAreaDescription.FetchData
            ' An area ID with no matching ProductArea row leaves the earlier description in place.
            If commandProductAreaDescription.HasMoreRows Then
                Me.rowProduct("ProductAreaDescription") = Me.dsDefault.Db.GetString(drProductAreaDescription, 0)
            End If

            drProductAreaDescription.Close()
            Me.dsDefault.CloseConnection(conProductAreaDescription)
        Else
            Me.rowProduct("ProductAreaDescription") = ""
        End If
        'FEA023 End
        
        'FEA024 Start
        Dim commandProductGroupDescription As ReadOnlyCommand
        ' The group lookup has the same guarded shape, keyed by ProductGroupID, and fills
        ' ProductGroupDescription.
        Dim drProductGroupDescription As IDataReader
        Dim conProductGroupDescription As ReadOnlyConnection
        If (Not Me.rowProduct.IsProductGroupIDNull()) Then
            conProductGroupDescription = Me.dsDefault.GetReadOnlyConnection

            commandProductGroupDescription = conProductGroupDescription.GetCommand("SELECT [ProductGroupDescription] FROM [ProductGroup] (NOLOCK) WHERE [ProductGroupID] = @ProductGroupID ", False)
            If (commandProductGroupDescription.IDbCommand.Parameters.Count = 0) Then
                commandProductGroupDescription.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductGroupID", SqlDbType.Int))
            End If

            commandProductGroupDescription.SetParameter(0, Me.rowProduct("ProductGroupID"))
            drProductGroupDescription = commandProductGroupDescription.FetchData
            If commandProductGroupDescription.HasMoreRows Then
                Me.rowProduct("ProductGroupDescription") = Me.dsDefault.Db.GetString(drProductGroupDescription, 0)
            End If

            drProductGroupDescription.Close()
            ' The group connection is handed back only after its reader is closed, as in every
            ' other block.
            Me.dsDefault.CloseConnection(conProductGroupDescription)
        Else
            Me.rowProduct("ProductGroupDescription") = ""
        End If
        'FEA024 End
        
        'FEA025 Start
        Dim commandSpecieDescription As ReadOnlyCommand
        ' The species lookup is keyed by SpecieCode rather than an ID column, but otherwise
        ' follows the guarded pattern.
        Dim drSpecieDescription As IDataReader
        Dim conSpecieDescription As ReadOnlyConnection
        If (Not Me.rowProduct.IsSpecieCodeNull()) Then
            conSpecieDescription = Me.dsDefault.GetReadOnlyConnection

            commandSpecieDescription = conSpecieDescription.GetCommand("SELECT [SpecieDescription] FROM [Specie] (NOLOCK) WHERE [SpecieCode] = @SpecieCode ", False)
            If (commandSpecieDescription.IDbCommand.Parameters.Count = 0) Then
                ' SpecieCode uses SmallInt like CompanyTypeID, so codes outside -32768 to 32767
                ' cannot be sent.
                commandSpecieDescription.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecieCode", SqlDbType.SmallInt))
            End If

            commandSpecieDescription.SetParameter(0, Me.rowProduct("SpecieCode"))
            drSpecieDescription = commandSpecieDescription.FetchData
            If commandSpecieDescription.HasMoreRows Then
                Me.rowProduct("SpecieDescription") = Me.dsDefault.Db.GetString(drSpecieDescription, 0)
            End If

            drSpecieDescription.Close()
            Me.dsDefault.CloseConnection(conSpecieDescription)
        Else
            ' A null SpecieCode blanks SpecieDescription without running a query.
            Me.rowProduct("SpecieDescription") = ""
        End If
        'FEA025 End
        
        'FEA026 Start
        Dim commandUnitOfMeasureDescription As ReadOnlyCommand
        ' The unit of measure lookup, keyed by UnitOfMeasureID with an Int parameter, is the last
        ' guarded lookup and fills UnitOfMeasureDescription.
        Dim drUnitOfMeasureDescription As IDataReader
        Dim conUnitOfMeasureDescription As ReadOnlyConnection
        If (Not Me.rowProduct.IsUnitOfMeasureIDNull()) Then
            conUnitOfMeasureDescription = Me.dsDefault.GetReadOnlyConnection

            commandUnitOfMeasureDescription = conUnitOfMeasureDescription.GetCommand("SELECT [UnitOfMeasureDescription] FROM [UnitOfMeasure] (NOLOCK) WHERE [UnitOfMeasureID] = @UnitOfMeasureID ", False)
            If (commandUnitOfMeasureDescription.IDbCommand.Parameters.Count = 0) Then
                commandUnitOfMeasureDescription.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@UnitOfMeasureID", SqlDbType.Int))
            End If

            commandUnitOfMeasureDescription.SetParameter(0, Me.rowProduct("UnitOfMeasureID"))
            drUnitOfMeasureDescription = commandUnitOfMeasureDescription.FetchData
            If commandUnitOfMeasureDescription.HasMoreRows Then
                ' If no UnitOfMeasure row matches, UnitOfMeasureDescription keeps its old value.
                Me.rowProduct("UnitOfMeasureDescription") = Me.dsDefault.Db.GetString(drUnitOfMeasureDescription, 0)
            End If

            drUnitOfMeasureDescription.Close()
            Me.dsDefault.CloseConnection(conUnitOfMeasureDescription)
        Else
            ' After this step, each guarded description column holds either a looked-up value, its
            ' earlier value, or "" for a null key.
            Me.rowProduct("UnitOfMeasureDescription") = ""
        End If
        'FEA026 End
    End Sub

#End Region

End Class
