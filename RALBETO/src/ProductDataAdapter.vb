Option Strict Off
Option Explicit On 

Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.ComponentModel

Imports System.Data.Common
Imports System.Text
Imports System.Resources
Imports System.Globalization
imports Deklarit.Data

Imports Microsoft.Practices.EnterpriseLibrary.Security.Cryptography


Partial Public Class ProductDataAdapter
  Inherits MarshalByRefObject
  Implements IDataAdapter, IProductDataAdapter

  Public ProductSet As ProductDataSet
  Public daCurrentTransaction As IDbTransaction

  Private RcdFound1 As Short
  Private RcdFound31 As Short
  Private scmdbuf As String

  Private _Gxremove As Boolean
  Private _Gxremove153 As Boolean
  Private _Condition As Boolean

  Private dsDefault As DataStore

  Private resourceManager As ResourceManager

  Private connProductSelect1 As ReadOnlyConnection
  Private cmProductSelect1 As ReadOnlyCommand
  Private ProductSelect1 As IDataReader

  Private connProductSelect2 As ReadOnlyConnection
  Private cmProductSelect2 As ReadOnlyCommand
  Private ProductSelect2 As IDataReader

  Private connDefault As ReadWriteConnection
  Private connProductExceptionSelect2 As ReadOnlyConnection
  Private cmProductExceptionSelect2 As ReadOnlyCommand
  Private ProductExceptionSelect2 As IDataReader

  Private connProductSelect5 As ReadOnlyConnection
  Private cmProductSelect5 As ReadOnlyCommand
  Private ProductSelect5 As IDataReader

  Private Gx_mode As StatementType
  Private sMode31 As StatementType
  Private sMode1 As StatementType

  Public rowProductException As ProductDataSet.ProductExceptionRow


  Public rowProduct As ProductDataSet.ProductRow

  Public fillDataParameters() As SqlParameter

  Private m__ExceptionPriceOriginal As Object
  Private m__ExceptionStartDateOriginal As Object
  Private m__ExceptionEndDateOriginal As Object
  Private m__ExceptionDateRequiredOriginal As Object
  Private m__ExceptionActiveOriginal As Object
  Private m__ProductTaxOriginal As Object
  Private m__ProductInactiveOriginal As Object
  Private m__ProductWeightBasedOriginal As Object
  Private m__ProductWeightOriginal As Object
  Private m__PriceLvl1Original As Object
  Private m__PriceLvl2Original As Object
  Private m__PriceLvl3Original As Object
  Private m__PriceLvl4Original As Object
  Private m__PriceLvl5Original As Object
  Private m__PriceLvl6Original As Object
  Private m__PriceLvl7Original As Object
  Private m__PriceLvl8Original As Object
  Private m__PriceLvl9Original As Object
  Private m__PriceLvl10Original As Object
  Private m__PriceLvl11Original As Object
  Private m__PriceLvl12Original As Object
  Private m__PriceLvl13Original As Object
  Private m__PriceLvl14Original As Object
  Private m__PriceLvl15Original As Object
  Private m__PriceLvl16Original As Object
  Private m__PriceLvl17Original As Object
  Private m__PriceLvl18Original As Object
  Private m__PriceLvl19Original As Object
  Private m__PriceLvl20Original As Object
  Private m__PriceLvl21Original As Object
  Private m__PriceLvl22Original As Object
  Private m__PriceLvl23Original As Object
  Private m__PriceLvl24Original As Object
  Private m__PriceLvl25Original As Object
  Private m__PriceLvl26Original As Object
  Private m__PriceLvl27Original As Object
  Private m__PriceLvl28Original As Object
  Private m__PriceLvl29Original As Object
  Private m__PriceLvl30Original As Object
  Private m__ProductPLUCodeOriginal As Object
  Private m__ProductEANBarcodeOriginal As Object
  Private m__ProductAccountingCodeOriginal As Object
  Private m__ProductCustomerCodeOriginal As Object
  Private m__ProductDescriptionOriginal As Object
  Private m__ProductBrandNameOriginal As Object
  Private m__ProductTypeOrderOriginal As Object
  Private m__ProductCostOriginal As Object
  Private m__ProductPriceOriginal As Object
  Private m__ProductOrderWarnOriginal As Object
  Private m__ProductCustomText1Original As Object
  Private m__ProductCustomText2Original As Object
  Private m__ProductCustomText3Original As Object
  Private m__ProductCustomText4Original As Object
  Private m__ProductCustomText5Original As Object
  Private m__ProductReplacementCode1Original As Object
  Private m__ProductReplacementCode2Original As Object
  Private m__ProductCurrentQTYOriginal As Object
  Private m__ProductCurrentWeightOriginal As Object
  Private m__ProductTypeIDOriginal As Object
  Private m__ProductPackagingIDOriginal As Object
  Private m__CompanyTypeIDOriginal As Object
  Private m__CyhperTypeOriginal As Object
  Private m__ProductLocationIDOriginal As Object
  Private m__ProductAreaIDOriginal As Object
  Private m__SpecieCodeOriginal As Object
  Private m__ProductGroupIDOriginal As Object
  Private m__UnitOfMeasureIDOriginal As Object

  ''' <summary>
  ''' Builds fresh per-call state. It creates an empty ProductDataSet and a new DataStore on the
  ''' configured SQL Server connection string. Every public fill and count entry point calls this
  ''' first, so the count methods work on a new adapter without any prior Fill. The fill methods
  ''' assign the caller's set to ProductSet only after this call, because this call replaces
  ''' ProductSet.
  ''' </summary>
  Private Sub InitializeMembers()
    Me.ProductSet = New ProductDataSet()
    Initialize()

    ' Each call builds a new DataStore, so connections opened by an earlier call are never
    ' reused through it.
    dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
  End Sub

  'Added to simulate old TableAdapterManager update style
  'Just a reference so that the transaction can be set
  Public Property Transaction() As IDbTransaction
    Get
      ' Only holds the reference in daCurrentTransaction; the getter hands back exactly what was
      ' last set, or Nothing if nothing was set.
      Return daCurrentTransaction
    End Get
    Set(ByVal value As IDbTransaction)
      daCurrentTransaction = value
    End Set
  End Property

  'IDataAdapter methods to run
  Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
    Get
      ' The getter always reports Passthrough, and the setter discards its value, so a caller
      ' can't change this behaviour.
      Return MissingMappingAction.Passthrough
    End Get
    Set(ByVal Value As MissingMappingAction)
    End Set
  End Property
  Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
    Get
      ' Always Ignore, whatever a caller assigns, because the setter has an empty body.
      Return MissingSchemaAction.Ignore
    End Get
    Set(ByVal Value As MissingSchemaAction)
    End Set
  End Property
  Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
    Get
      ' A new empty collection is built on every read, so mappings a caller adds to the returned
      ' object are lost on the next read.
      Return New DataTableMappingCollection()
    End Get
  End Property
  ''' <summary>
  ''' Returns the data set's existing tables without reading any schema from the database, and
  ''' ignores schemaType.
  ''' </summary>
  Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
    ' VB array bounds are inclusive, so Count - 1 gives exactly Count slots. A set with 3 tables
    ' gets indexes 0 to 2, and a set with no tables gets an empty array.
    Dim tables(dataSet.Tables.Count - 1) As DataTable
    dataSet.Tables.CopyTo(tables, 0)
    Return tables
  End Function

  ''' <summary>
  ''' Takes the key from the record's ProductID column and defers to the single-product Fill, so
  ''' it throws when no product matches. CInt throws InvalidCastException if the column holds
  ''' DBNull.
  ''' </summary>
  Public Overridable Function Fill(ByVal dataSet As ProductDataSet, ByVal dataRecord As IDataRecord) As Integer
    Return Fill(dataSet, CInt(dataRecord.Item("ProductID")))
  End Function

  ''' <summary>
  ''' Same path as the IDataRecord overload, but it reads ProductID from a DataRow, for example a
  ''' row already held in another table.
  ''' </summary>
  Public Overridable Function Fill(ByVal dataSet As ProductDataSet, ByVal dataRecord As DataRow) As Integer
    Return Fill(dataSet, CInt(dataRecord.Item("ProductID")))
  End Function


  ''' <summary>
  ''' Loads one product by key and reports with True or False whether it was found, instead of
  ''' throwing.
  ''' </summary>
  Public Overridable Function FillByProductID(ByVal dataSet As ProductDataSet, ByVal productID As Integer) As Boolean
    Me.InitializeMembers()
    ProductSet = dataSet
    ' The row from NewProductRow is never added to the Product table. It only carries the key
    ' into LoadTableProduct, which takes no arguments of its own.
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.ProductID = productID
    Try
      LoadTableProduct()
      ' AcceptChanges marks the loaded rows Unchanged, so a later update doesn't treat them as
      ' inserts. If the load throws, this step is skipped, but Cleanup in Finally still runs.
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    ' RcdFound1 is read after Cleanup has run, so the found flag must survive Cleanup.
    If RcdFound1 = 0 Then
      Return False
    Else
      Return True
    End If
  End Function

  ''' <summary>
  ''' Strict form of FillByProductID: a missing key becomes a ProductNotFoundException. On success
  ''' it returns 1, the one product loaded.
  ''' </summary>
  Public Overridable Function Fill(ByVal dataSet As ProductDataSet, ByVal productID As Integer) As Integer
    If Not FillByProductID(dataSet, productID) Then
      ' The message comes from the "inex" resource, formatted with "Product" as its single
      ' argument. InvariantCulture keeps the formatting the same on every machine.
      Throw New ProductNotFoundException(String.Format(CultureInfo.InvariantCulture, Me.resourceManager.GetString("inex"), New Object(0) {"Product"}))
    End If
    Return 1
  End Function

  Public Overridable Function Fill(ByVal dataSet As ProductDataSet) As Integer
    ' Setting the Value of the parameter from GetFillParameters switches this call from a
    ' whole-table load to a single-product load.
    If fillDataParameters IsNot Nothing AndAlso fillDataParameters(0).Value IsNot Nothing Then
      ' The parameter's Value must be set, and its text must parse as an integer. For example, a
      ' Value of 42 loads product 42, and if no product 42 exists a ProductNotFoundException is
      ' thrown.
      Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString))
    Else
      Try
        Me.InitializeMembers()
        ProductSet = dataSet
        Dim rowsBefore As Integer = dataSet.Product.Rows.Count
        ' Start row 0 and max rows -1 form the unpaged call, the same pair the FillBy methods
        ' pass; FillPage passes real bounds instead.
        LoadChildProduct(0, -1)
        dataSet.AcceptChanges()
        Return dataSet.Product.Rows.Count - rowsBefore
      Finally
        Me.Cleanup()
      End Try
    End If
  End Function


  ''' <summary>
  ''' Loads every product with the given unit of measure into the caller's set, unpaged, and
  ''' always returns 0.
  ''' </summary>
  Public Overridable Function FillByUnitOfMeasureID(ByVal dataSet As ProductDataSet, ByVal unitOfMeasureID As Integer) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    ' The filter value reaches LoadByUnitOfMeasureID only through this detached row, since the
    ' load call takes only paging bounds. The same pattern holds for every FillBy and FillPageBy
    ' method below.
    Me.rowProduct.UnitOfMeasureID = unitOfMeasureID
    Try
      LoadByUnitOfMeasureID(0, -1)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  ''' <summary>
  ''' Paged form of FillByUnitOfMeasureID: startRow and maxRows go to the load step unchanged.
  ''' Paired with GetRecordCountByUnitOfMeasureID, a count of 45 with maxRows 20 means three
  ''' pages, the last holding 5 rows.
  ''' </summary>
  Public Overridable Function FillPageByUnitOfMeasureID(ByVal dataSet As ProductDataSet, ByVal unitOfMeasureID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.UnitOfMeasureID = unitOfMeasureID
    Try
      LoadByUnitOfMeasureID(startRow, maxRows)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  ''' <summary>
  ''' Needs only InitializeMembers, not a prior Fill, because the count builds its own connection
  ''' and command from the new DataStore.
  ''' </summary>
  Public Overridable Function GetRecordCountByUnitOfMeasureID(ByVal unitOfMeasureID As Integer) As Integer
    Me.InitializeMembers()
    Try
      Return GetInternalRecordCountByUnitOfMeasureID(unitOfMeasureID)
    Finally
      Me.Cleanup()
    End Try
  End Function

  ''' <summary>
  ''' Counts products with the given unit of measure. The reader and the connection in
  ''' connProductSelect1 are both released before the method returns, so no state carries over to
  ''' the next count.
  ''' </summary>
  Private Function GetInternalRecordCountByUnitOfMeasureID(ByVal unitOfMeasureID As Integer) As Integer
    connProductSelect1 = dsDefault.GetReadOnlyConnection()
    ProductSelect1 = Nothing
    Try
      ' NOLOCK reads without shared locks, so the count can include rows from uncommitted
      ' transactions and may differ from a later page load.
      cmProductSelect1 = connProductSelect1.GetCommand(String.Concat(String.Concat("SELECT COUNT(*) FROM [Product] (NOLOCK)", " WHERE [UnitOfMeasureID] = @UnitOfMeasureID ")), False)
      ' The parameter is added only when the command has none yet, so a command returned with its
      ' parameter list already in place doesn't get a second @UnitOfMeasureID.
      If cmProductSelect1.IDbCommand.Parameters.Count = 0 Then
        cmProductSelect1.IDbCommand.Parameters.Add(New SqlParameter("@UnitOfMeasureID", SqlDbType.Int))
      End If
      ' Sets the value by position 0, which relies on @UnitOfMeasureID being the command's only
      ' parameter.
      cmProductSelect1.SetParameter(0, unitOfMeasureID)
      ProductSelect1 = cmProductSelect1.FetchData()

      Dim intCount As Integer
      ' COUNT(*) returns a single row. A DBNull in it is treated as zero, so the result is never
      ' negative and never Nothing.
      If ProductSelect1.IsDBNull(0) Then
        intCount = 0
      Else
        intCount = ProductSelect1.GetInt32(0)
      End If
      Return intCount
    Finally
      ' The reader is closed before the connection is handed back to the DataStore, in that order.
      If ProductSelect1 IsNot Nothing Then ProductSelect1.Close()
      dsDefault.CloseConnection(connProductSelect1)
    End Try
  End Function


  ''' <summary>
  ''' Loads all products in one product group, unpaged, through the detached-row filter.
  ''' </summary>
  Public Overridable Function FillByProductGroupID(ByVal dataSet As ProductDataSet, ByVal productGroupID As Integer) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.ProductGroupID = productGroupID
    Try
      LoadByProductGroupID(0, -1)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  ''' <summary>
  ''' Paged variant for product groups; the caller chooses startRow and maxRows, usually from
  ''' GetRecordCountByProductGroupID.
  ''' </summary>
  Public Overridable Function FillPageByProductGroupID(ByVal dataSet As ProductDataSet, ByVal productGroupID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.ProductGroupID = productGroupID
    Try
      LoadByProductGroupID(startRow, maxRows)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  Public Overridable Function GetRecordCountByProductGroupID(ByVal productGroupID As Integer) As Integer
    Me.InitializeMembers()
    Try
      Return GetInternalRecordCountByProductGroupID(productGroupID)
    Finally
      Me.Cleanup()
    End Try
  End Function

  Private Function GetInternalRecordCountByProductGroupID(ByVal productGroupID As Integer) As Integer
    connProductSelect1 = dsDefault.GetReadOnlyConnection()
    ProductSelect1 = Nothing
    Try
      ' The SQL differs from the other filtered counts only in the column named in the WHERE
      ' clause.
      cmProductSelect1 = connProductSelect1.GetCommand(String.Concat(String.Concat("SELECT COUNT(*) FROM [Product] (NOLOCK)", " WHERE [ProductGroupID] = @ProductGroupID ")), False)
      If cmProductSelect1.IDbCommand.Parameters.Count = 0 Then
        cmProductSelect1.IDbCommand.Parameters.Add(New SqlParameter("@ProductGroupID", SqlDbType.Int))
      End If
      cmProductSelect1.SetParameter(0, productGroupID)
      ProductSelect1 = cmProductSelect1.FetchData()

      Dim intCount As Integer
      If ProductSelect1.IsDBNull(0) Then
        intCount = 0
      Else
        intCount = ProductSelect1.GetInt32(0)
      End If
      Return intCount
    Finally
      If ProductSelect1 IsNot Nothing Then ProductSelect1.Close()
      dsDefault.CloseConnection(connProductSelect1)
    End Try
  End Function


  ''' <summary>
  ''' Loads all products in one product area, unpaged.
  ''' </summary>
  Public Overridable Function FillByProductAreaID(ByVal dataSet As ProductDataSet, ByVal productAreaID As Integer) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.ProductAreaID = productAreaID
    Try
      LoadByProductAreaID(0, -1)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  ''' <summary>
  ''' Paged variant for product areas, with the same start and size rules as the other FillPageBy
  ''' methods.
  ''' </summary>
  Public Overridable Function FillPageByProductAreaID(ByVal dataSet As ProductDataSet, ByVal productAreaID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.ProductAreaID = productAreaID
    Try
      LoadByProductAreaID(startRow, maxRows)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  Public Overridable Function GetRecordCountByProductAreaID(ByVal productAreaID As Integer) As Integer
    Me.InitializeMembers()
    Try
      Return GetInternalRecordCountByProductAreaID(productAreaID)
    Finally
      Me.Cleanup()
    End Try
  End Function

  ''' <summary>
  ''' Counts products in a product area. A DBNull result becomes zero, and the reader and
  ''' connection are released before return.
  ''' </summary>
  Private Function GetInternalRecordCountByProductAreaID(ByVal productAreaID As Integer) As Integer
    connProductSelect1 = dsDefault.GetReadOnlyConnection()
    ProductSelect1 = Nothing
    Try
      cmProductSelect1 = connProductSelect1.GetCommand(String.Concat(String.Concat("SELECT COUNT(*) FROM [Product] (NOLOCK)", " WHERE [ProductAreaID] = @ProductAreaID ")), False)
      If cmProductSelect1.IDbCommand.Parameters.Count = 0 Then
        cmProductSelect1.IDbCommand.Parameters.Add(New SqlParameter("@ProductAreaID", SqlDbType.Int))
      End If
      cmProductSelect1.SetParameter(0, productAreaID)
      ProductSelect1 = cmProductSelect1.FetchData()

      Dim intCount As Integer
      If ProductSelect1.IsDBNull(0) Then
        intCount = 0
      Else
        intCount = ProductSelect1.GetInt32(0)
      End If
      Return intCount
    Finally
      If ProductSelect1 IsNot Nothing Then ProductSelect1.Close()
      dsDefault.CloseConnection(connProductSelect1)
    End Try
  End Function


  ''' <summary>
  ''' SpecieCode is Int16 here, matching the SmallInt parameter type used by its count.
  ''' </summary>
  Public Overridable Function FillBySpecieCode(ByVal dataSet As ProductDataSet, ByVal specieCode As Int16) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.SpecieCode = specieCode
    Try
      LoadBySpecieCode(0, -1)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  ''' <summary>
  ''' Paged variant for SpecieCode; the Int16 value is stored on the detached row before the load.
  ''' </summary>
  Public Overridable Function FillPageBySpecieCode(ByVal dataSet As ProductDataSet, ByVal specieCode As Int16, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.SpecieCode = specieCode
    Try
      LoadBySpecieCode(startRow, maxRows)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  Public Overridable Function GetRecordCountBySpecieCode(ByVal specieCode As Int16) As Integer
    Me.InitializeMembers()
    Try
      Return GetInternalRecordCountBySpecieCode(specieCode)
    Finally
      Me.Cleanup()
    End Try
  End Function

  ''' <summary>
  ''' Counts products by SpecieCode. The SmallInt parameter matches the Int16 argument, so every
  ''' accepted value fits without conversion.
  ''' </summary>
  Private Function GetInternalRecordCountBySpecieCode(ByVal specieCode As Int16) As Integer
    connProductSelect1 = dsDefault.GetReadOnlyConnection()
    ProductSelect1 = Nothing
    Try
      cmProductSelect1 = connProductSelect1.GetCommand(String.Concat(String.Concat("SELECT COUNT(*) FROM [Product] (NOLOCK)", " WHERE [SpecieCode] = @SpecieCode ")), False)
      If cmProductSelect1.IDbCommand.Parameters.Count = 0 Then
        cmProductSelect1.IDbCommand.Parameters.Add(New SqlParameter("@SpecieCode", SqlDbType.SmallInt))
      End If
      cmProductSelect1.SetParameter(0, specieCode)
      ProductSelect1 = cmProductSelect1.FetchData()

      Dim intCount As Integer
      If ProductSelect1.IsDBNull(0) Then
        intCount = 0
      Else
        intCount = ProductSelect1.GetInt32(0)
      End If
      Return intCount
    Finally
      If ProductSelect1 IsNot Nothing Then ProductSelect1.Close()
      dsDefault.CloseConnection(connProductSelect1)
    End Try
  End Function


  ''' <summary>
  ''' Loads all products at one product location, unpaged.
  ''' </summary>
  Public Overridable Function FillByProductLocationID(ByVal dataSet As ProductDataSet, ByVal productLocationID As Integer) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.ProductLocationID = productLocationID
    Try
      LoadByProductLocationID(0, -1)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  ''' <summary>
  ''' Paged variant for product locations.
  ''' </summary>
  Public Overridable Function FillPageByProductLocationID(ByVal dataSet As ProductDataSet, ByVal productLocationID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.ProductLocationID = productLocationID
    Try
      LoadByProductLocationID(startRow, maxRows)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  Public Overridable Function GetRecordCountByProductLocationID(ByVal productLocationID As Integer) As Integer
    Me.InitializeMembers()
    Try
      Return GetInternalRecordCountByProductLocationID(productLocationID)
    Finally
      Me.Cleanup()
    End Try
  End Function

  ''' <summary>
  ''' Counts products at one product location, using the same Int parameter and DBNull-to-zero
  ''' handling as the other counts.
  ''' </summary>
  Private Function GetInternalRecordCountByProductLocationID(ByVal productLocationID As Integer) As Integer
    connProductSelect1 = dsDefault.GetReadOnlyConnection()
    ProductSelect1 = Nothing
    Try
      cmProductSelect1 = connProductSelect1.GetCommand(String.Concat(String.Concat("SELECT COUNT(*) FROM [Product] (NOLOCK)", " WHERE [ProductLocationID] = @ProductLocationID ")), False)
      If cmProductSelect1.IDbCommand.Parameters.Count = 0 Then
        cmProductSelect1.IDbCommand.Parameters.Add(New SqlParameter("@ProductLocationID", SqlDbType.Int))
      End If
      cmProductSelect1.SetParameter(0, productLocationID)
      ProductSelect1 = cmProductSelect1.FetchData()

      Dim intCount As Integer
      If ProductSelect1.IsDBNull(0) Then
        intCount = 0
      Else
        intCount = ProductSelect1.GetInt32(0)
      End If
      Return intCount
    Finally
      If ProductSelect1 IsNot Nothing Then ProductSelect1.Close()
      dsDefault.CloseConnection(connProductSelect1)
    End Try
  End Function


  ''' <summary>
  ''' String filter. The value is stored as given on the detached row before LoadByCyhperType
  ''' runs.
  ''' </summary>
  Public Overridable Function FillByCyhperType(ByVal dataSet As ProductDataSet, ByVal cyhperType As String) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.CyhperType = cyhperType
    Try
      LoadByCyhperType(0, -1)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  ''' <summary>
  ''' Paged variant for CyhperType, with the same paging bounds as the other FillPageBy methods.
  ''' </summary>
  Public Overridable Function FillPageByCyhperType(ByVal dataSet As ProductDataSet, ByVal cyhperType As String, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.CyhperType = cyhperType
    Try
      LoadByCyhperType(startRow, maxRows)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  Public Overridable Function GetRecordCountByCyhperType(ByVal cyhperType As String) As Integer
    Me.InitializeMembers()
    Try
      Return GetInternalRecordCountByCyhperType(cyhperType)
    Finally
      Me.Cleanup()
    End Try
  End Function

  ''' <summary>
  ''' Counts products matching a CyhperType string. This is the only count with a length-limited
  ''' parameter.
  ''' </summary>
  Private Function GetInternalRecordCountByCyhperType(ByVal cyhperType As String) As Integer
    connProductSelect1 = dsDefault.GetReadOnlyConnection()
    ProductSelect1 = Nothing
    Try
      cmProductSelect1 = connProductSelect1.GetCommand(String.Concat(String.Concat("SELECT COUNT(*) FROM [Product] (NOLOCK)", " WHERE [CyhperType] = @CyhperType ")), False)
      If cmProductSelect1.IDbCommand.Parameters.Count = 0 Then
        ' The parameter's size of 20 makes ADO.NET send at most 20 characters. A 25-character
        ' argument is compared using only its first 20, so it can match a row the load step would
        ' not.
        cmProductSelect1.IDbCommand.Parameters.Add(New SqlParameter("@CyhperType", SqlDbType.VarChar, 20))
      End If
      cmProductSelect1.SetParameter(0, cyhperType)
      ProductSelect1 = cmProductSelect1.FetchData()

      Dim intCount As Integer
      If ProductSelect1.IsDBNull(0) Then
        intCount = 0
      Else
        intCount = ProductSelect1.GetInt32(0)
      End If
      Return intCount
    Finally
      If ProductSelect1 IsNot Nothing Then ProductSelect1.Close()
      dsDefault.CloseConnection(connProductSelect1)
    End Try
  End Function


  ''' <summary>
  ''' CompanyTypeID is Int16, in line with the SmallInt parameter of its count.
  ''' </summary>
  Public Overridable Function FillByCompanyTypeID(ByVal dataSet As ProductDataSet, ByVal companyTypeID As Int16) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.CompanyTypeID = companyTypeID
    Try
      LoadByCompanyTypeID(0, -1)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  ''' <summary>
  ''' Paged variant for company types.
  ''' </summary>
  Public Overridable Function FillPageByCompanyTypeID(ByVal dataSet As ProductDataSet, ByVal companyTypeID As Int16, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.CompanyTypeID = companyTypeID
    Try
      LoadByCompanyTypeID(startRow, maxRows)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  Public Overridable Function GetRecordCountByCompanyTypeID(ByVal companyTypeID As Int16) As Integer
    Me.InitializeMembers()
    Try
      Return GetInternalRecordCountByCompanyTypeID(companyTypeID)
    Finally
      Me.Cleanup()
    End Try
  End Function

  ''' <summary>
  ''' Counts products by company type, using a SmallInt parameter set by position 0.
  ''' </summary>
  Private Function GetInternalRecordCountByCompanyTypeID(ByVal companyTypeID As Int16) As Integer
    connProductSelect1 = dsDefault.GetReadOnlyConnection()
    ProductSelect1 = Nothing
    Try
      cmProductSelect1 = connProductSelect1.GetCommand(String.Concat(String.Concat("SELECT COUNT(*) FROM [Product] (NOLOCK)", " WHERE [CompanyTypeID] = @CompanyTypeID ")), False)
      If cmProductSelect1.IDbCommand.Parameters.Count = 0 Then
        cmProductSelect1.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTypeID", SqlDbType.SmallInt))
      End If
      cmProductSelect1.SetParameter(0, companyTypeID)
      ProductSelect1 = cmProductSelect1.FetchData()

      Dim intCount As Integer
      If ProductSelect1.IsDBNull(0) Then
        intCount = 0
      Else
        intCount = ProductSelect1.GetInt32(0)
      End If
      Return intCount
    Finally
      If ProductSelect1 IsNot Nothing Then ProductSelect1.Close()
      dsDefault.CloseConnection(connProductSelect1)
    End Try
  End Function


  ''' <summary>
  ''' Loads all products of one product type, unpaged.
  ''' </summary>
  Public Overridable Function FillByProductTypeID(ByVal dataSet As ProductDataSet, ByVal productTypeID As Integer) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.ProductTypeID = productTypeID
    Try
      LoadByProductTypeID(0, -1)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  ''' <summary>
  ''' Paged variant for product types.
  ''' </summary>
  Public Overridable Function FillPageByProductTypeID(ByVal dataSet As ProductDataSet, ByVal productTypeID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.ProductTypeID = productTypeID
    Try
      LoadByProductTypeID(startRow, maxRows)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  Public Overridable Function GetRecordCountByProductTypeID(ByVal productTypeID As Integer) As Integer
    Me.InitializeMembers()
    Try
      Return GetInternalRecordCountByProductTypeID(productTypeID)
    Finally
      Me.Cleanup()
    End Try
  End Function

  ''' <summary>
  ''' Counts products of one product type, with an Int parameter and DBNull treated as zero.
  ''' </summary>
  Private Function GetInternalRecordCountByProductTypeID(ByVal productTypeID As Integer) As Integer
    connProductSelect1 = dsDefault.GetReadOnlyConnection()
    ProductSelect1 = Nothing
    Try
      cmProductSelect1 = connProductSelect1.GetCommand(String.Concat(String.Concat("SELECT COUNT(*) FROM [Product] (NOLOCK)", " WHERE [ProductTypeID] = @ProductTypeID ")), False)
      If cmProductSelect1.IDbCommand.Parameters.Count = 0 Then
        cmProductSelect1.IDbCommand.Parameters.Add(New SqlParameter("@ProductTypeID", SqlDbType.Int))
      End If
      cmProductSelect1.SetParameter(0, productTypeID)
      ProductSelect1 = cmProductSelect1.FetchData()

      Dim intCount As Integer
      If ProductSelect1.IsDBNull(0) Then
        intCount = 0
      Else
        intCount = ProductSelect1.GetInt32(0)
      End If
      Return intCount
    Finally
      If ProductSelect1 IsNot Nothing Then ProductSelect1.Close()
      dsDefault.CloseConnection(connProductSelect1)
    End Try
  End Function


  ''' <summary>
  ''' Loads all products with one packaging, unpaged.
  ''' </summary>
  Public Overridable Function FillByProductPackagingID(ByVal dataSet As ProductDataSet, ByVal productPackagingID As Integer) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.ProductPackagingID = productPackagingID
    Try
      LoadByProductPackagingID(0, -1)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  ''' <summary>
  ''' Paged variant for packaging.
  ''' </summary>
  Public Overridable Function FillPageByProductPackagingID(ByVal dataSet As ProductDataSet, ByVal productPackagingID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
    Me.InitializeMembers()
    ProductSet = dataSet
    Me.rowProduct = Me.ProductSet.Product.NewProductRow()
    Me.rowProduct.ProductPackagingID = productPackagingID
    Try
      LoadByProductPackagingID(startRow, maxRows)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0
  End Function

  Public Overridable Function GetRecordCountByProductPackagingID(ByVal productPackagingID As Integer) As Integer
    Me.InitializeMembers()
    Try
      Return GetInternalRecordCountByProductPackagingID(productPackagingID)
    Finally
      Me.Cleanup()
    End Try
  End Function

  ''' <summary>
  ''' Counts products with one packaging, releasing the reader and then the connection before
  ''' return.
  ''' </summary>
  Private Function GetInternalRecordCountByProductPackagingID(ByVal productPackagingID As Integer) As Integer
    connProductSelect1 = dsDefault.GetReadOnlyConnection()
    ProductSelect1 = Nothing
    Try
      cmProductSelect1 = connProductSelect1.GetCommand(String.Concat(String.Concat("SELECT COUNT(*) FROM [Product] (NOLOCK)", " WHERE [ProductPackagingID] = @ProductPackagingID ")), False)
      If cmProductSelect1.IDbCommand.Parameters.Count = 0 Then
        cmProductSelect1.IDbCommand.Parameters.Add(New SqlParameter("@ProductPackagingID", SqlDbType.Int))
      End If
      cmProductSelect1.SetParameter(0, productPackagingID)
      ProductSelect1 = cmProductSelect1.FetchData()

      Dim intCount As Integer
      If ProductSelect1.IsDBNull(0) Then
        intCount = 0
      Else
        intCount = ProductSelect1.GetInt32(0)
      End If
      Return intCount
    Finally
      If ProductSelect1 IsNot Nothing Then ProductSelect1.Close()
      dsDefault.CloseConnection(connProductSelect1)
    End Try
  End Function


  ''' <summary>
  ''' The untyped IDataAdapter entry point. The assignment below uses TryCast, so a DataSet that
  ''' is not a ProductDataSet leaves ProductSet as Nothing.
  ''' </summary>
  Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, IProductDataAdapter.Fill
    'CODE REGION NOT FOUND
    'BEGIN MANUAL CODE REGION
    'Incoming type Unknown
    If dataSet Is Nothing Then
      Throw New ArgumentNullException("dataSet")
    End If
    ProductSet = TryCast(dataSet, ProductDataSet)
    ' A non-Nothing set goes to the typed Fill(ProductDataSet) overload, because ProductSet is
    ' declared as ProductDataSet.
    If Not ProductSet Is Nothing Then
      Return Fill(ProductSet)
    Else
      ' This branch builds a new typed set, fills it, and merges its rows into the caller's set.
      ProductSet = New ProductDataSet
      Dim rowsLoaded As Integer = Me.Fill(ProductSet)
      dataSet.Merge(ProductSet)
      Return rowsLoaded
    End If
    'END MANUAL CODE REGION
  End Function

  ''' <summary>
  ''' Loads one page of products with no filter. The data set and the paging bounds go straight to
  ''' LoadChildProduct.
  ''' </summary>
  Public Overridable Function FillPage(ByVal dataSet As ProductDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IProductDataAdapter.FillPage
    Me.InitializeMembers()
    ProductSet = dataSet
    Try
      LoadChildProduct(startRow, maxRows)
      dataSet.AcceptChanges()
    Finally
      Me.Cleanup()
    End Try
    Return 0

  End Function

  ''' <summary>
  ''' Total row count for paging FillPage, with no filter applied.
  ''' </summary>
  Public Overridable Function GetRecordCount() As Integer
    Me.InitializeMembers()

    Try
      Return GetInternalRecordCount()
    Finally
      Me.Cleanup()
    End Try

  End Function

  ''' <summary>
  ''' Uses the separate connProductSelect2 fields and a command with no parameters, so no
  ''' parameter check is needed.
  ''' </summary>
  Private Function GetInternalRecordCount() As Integer
    connProductSelect2 = dsDefault.GetReadOnlyConnection()
    ProductSelect2 = Nothing
    Try
      ' The trailing space from String.Concat leaves the statement unchanged. NOLOCK here has the
      ' same effect on accuracy as in the filtered counts.
      cmProductSelect2 = connProductSelect2.GetCommand(String.Concat("SELECT COUNT(*) FROM [Product] (NOLOCK)", " "), False)
      ProductSelect2 = cmProductSelect2.FetchData()

      Dim intCount As Integer
      ' A DBNull count becomes zero, the same as in the filtered counts.
      If ProductSelect2.IsDBNull(0) Then
        intCount = 0
      Else
        intCount = ProductSelect2.GetInt32(0)
      End If
      Return intCount
    Finally
      If ProductSelect2 IsNot Nothing Then ProductSelect2.Close()
      dsDefault.CloseConnection(connProductSelect2)
    End Try

  End Function

  ''' <summary>
  ''' Creates the single ProductID parameter on first call and returns the same array afterwards.
  ''' A Value set on it persists and makes Fill(ProductDataSet) load only that product.
  ''' </summary>
  Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
    If fillDataParameters Is Nothing Then
      Dim productIDParm As New SqlParameter("ProductID", SqlDbType.Int)
      fillDataParameters = New SqlParameter() {productIDParm}
    End If
    Return fillDataParameters
  End Function

  Public Event ProductUpdating As ProductUpdateEventHandler
  Public Event ProductUpdated As ProductUpdateEventHandler
  Public Event ProductExceptionUpdating As ProductExceptionUpdateEventHandler
  Public Event ProductExceptionUpdated As ProductExceptionUpdateEventHandler
End Class

''' <summary>
''' What callers reach on ProductDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IProductDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Function FillPage(ByVal dataSet As ProductDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Update(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
