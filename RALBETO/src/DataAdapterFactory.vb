''' <summary>
''' Shared source of the data adapters for the grids. Each Get method asks the installed
''' Provider; a grid installs a SimpleDataAdapterFactory before its first request when none is set.
''' </summary>
Public NotInheritable Class DataAdapterFactory

  ''' <summary>
  ''' Factory that answers every Get method.
  ''' </summary>
  Public Shared Property Provider As IDataAdapterFactory

  ''' <summary>
  ''' Provider is read each time a Get method is called, not stored, so all the methods below share
  ''' one rule: while Provider is still Nothing the call throws NullReferenceException, and an
  ''' adapter already handed out stays the one the earlier factory returned, even after Provider is
  ''' replaced.
  ''' </summary>
  Public Shared Function GetCallTransactionDataAdapter() As ICallTransactionDataAdapter
    ' The result is passed straight through, with no caching, checking or wrapping here, so a
    ' Nothing or an exception from Provider reaches the caller unchanged.
    Return Provider.GetCallTransactionDataAdapter()
  End Function

  ''' <summary>
  ''' Every method keeps this one-line shape. A new adapter needs a member on IDataAdapterFactory
  ''' and a method here that forwards to that member, with the interface type as the return type so
  ''' callers do not depend on Provider's concrete classes.
  ''' </summary>
  Public Shared Function GetCompanyDataAdapter() As ICompanyDataAdapter
    Return Provider.GetCompanyDataAdapter()
  End Function

  Public Shared Function GetCompanyContactDataAdapter() As ICompanyContactDataAdapter
    Return Provider.GetCompanyContactDataAdapter()
  End Function

  Public Shared Function GetCompanyContactViewDataAdapter() As ICompanyContactViewDataAdapter
    Return Provider.GetCompanyContactViewDataAdapter()
  End Function

  Public Shared Function GetCompanyExceptionsDataAdapter() As ICompanyExceptionsDataAdapter
    Return Provider.GetCompanyExceptionsDataAdapter()
  End Function

  Public Shared Function GetCompanyTypeDataAdapter() As ICompanyTypeDataAdapter
    Return Provider.GetCompanyTypeDataAdapter()
  End Function

  Public Shared Function GetCompanyViewDataAdapter() As ICompanyViewDataAdapter
    Return Provider.GetCompanyViewDataAdapter()
  End Function

  Public Shared Function GetConfigDataAdapter() As IConfigDataAdapter
    Return Provider.GetConfigDataAdapter()
  End Function

  ''' <summary>
  ''' The adapter returned here fills CustomerSalesRptViewDataSet, whose columns come from the text
  ''' its constructor passes to OrdersReportDataSet, so a column the adapter writes must be named in
  ''' that text.
  ''' </summary>
  Public Shared Function GetCustomerSalesRptViewDataAdapter() As ICustomerSalesRptViewDataAdapter
    Return Provider.GetCustomerSalesRptViewDataAdapter()
  End Function

  ''' <summary>
  ''' The returned adapter fills and saves CypherDataSet. CyhperType is that table's primary key, so
  ''' adding a second row with the same CyhperType text breaks the key constraint and throws, and
  ''' FindByCyhperType gives Nothing for text that was not loaded.
  ''' </summary>
  Public Shared Function GetCypherDataAdapter() As ICypherDataAdapter
    Return Provider.GetCypherDataAdapter()
  End Function

  ''' <summary>
  ''' The returned adapter writes DailyCallDataSet rows by column name. A name changed in that
  ''' table's InitClass must change in the adapter as well, or setting that column throws.
  ''' </summary>
  Public Shared Function GetDailyCallDataAdapter() As IDailyCallDataAdapter
    Return Provider.GetDailyCallDataAdapter()
  End Function

  ''' <summary>
  ''' The returned adapter fills DailyCallsOrderDetailsViewDataSet. A new row starts with every
  ''' column DBNull, so reading OrdersDetailsRow.ItemTotalPrice before the adapter assigns it casts
  ''' DBNull to Decimal and throws.
  ''' </summary>
  Public Shared Function GetDailyCallsOrderDetailsViewDataAdapter() As IDailyCallsOrderDetailsViewDataAdapter
    Return Provider.GetDailyCallsOrderDetailsViewDataAdapter()
  End Function

  ''' <summary>
  ''' Both this adapter's table and the one from GetDailyCallDataAdapter are named CompanyContact,
  ''' but this one holds CompanyContactAnotherCallDateTime as a Date in place of the weekday Boolean
  ''' columns and CallTime text. The two adapters and their data sets are therefore not
  ''' interchangeable.
  ''' </summary>
  Public Shared Function GetDailyExtraCallDataAdapter() As IDailyExtraCallDataAdapter
    Return Provider.GetDailyExtraCallDataAdapter()
  End Function

  Public Shared Function GetDeliveryDataAdapter() As IDeliveryDataAdapter
    Return Provider.GetDeliveryDataAdapter()
  End Function

  Public Shared Function GetDeliveryRptViewDataAdapter() As IDeliveryRptViewDataAdapter
    Return Provider.GetDeliveryRptViewDataAdapter()
  End Function

  Public Shared Function GetDeliveryViewDataAdapter() As IDeliveryViewDataAdapter
    Return Provider.GetDeliveryViewDataAdapter()
  End Function

  Public Shared Function GetEmployeeDataAdapter() As IEmployeeDataAdapter
    Return Provider.GetEmployeeDataAdapter()
  End Function

  Public Shared Function GetEmployeePositionDataAdapter() As IEmployeePositionDataAdapter
    Return Provider.GetEmployeePositionDataAdapter()
  End Function

  Public Shared Function GetEmployeeViewDataAdapter() As IEmployeeViewDataAdapter
    Return Provider.GetEmployeeViewDataAdapter()
  End Function

  Public Shared Function GetGroupDataAdapter() As IGroupDataAdapter
    Return Provider.GetGroupDataAdapter()
  End Function

  Public Shared Function GetLogDataAdapter() As ILogDataAdapter
    Return Provider.GetLogDataAdapter()
  End Function

  Public Shared Function GetLogTypeDataAdapter() As ILogTypeDataAdapter
    Return Provider.GetLogTypeDataAdapter()
  End Function

  Public Shared Function GetLogViewDataAdapter() As ILogViewDataAdapter
    Return Provider.GetLogViewDataAdapter()
  End Function

  Public Shared Function GetOrderListRptViewDataAdapter() As IOrderListRptViewDataAdapter
    Return Provider.GetOrderListRptViewDataAdapter()
  End Function

  Public Shared Function GetOrderRptViewDataAdapter() As IOrderRptViewDataAdapter
    Return Provider.GetOrderRptViewDataAdapter()
  End Function

  Public Shared Function GetOrdersDataAdapter() As IOrdersDataAdapter
    Return Provider.GetOrdersDataAdapter()
  End Function

  Public Shared Function GetOrderTemplatesDataAdapter() As IOrderTemplatesDataAdapter
    Return Provider.GetOrderTemplatesDataAdapter()
  End Function

  Public Shared Function GetOrderTemplateViewDataAdapter() As IOrderTemplateViewDataAdapter
    Return Provider.GetOrderTemplateViewDataAdapter()
  End Function

  Public Shared Function GetOrderViewDataAdapter() As IOrderViewDataAdapter
    Return Provider.GetOrderViewDataAdapter()
  End Function

  Public Shared Function GetPickingSlipViewDataAdapter() As IPickingSlipViewDataAdapter
    Return Provider.GetPickingSlipViewDataAdapter()
  End Function

  Public Shared Function GetPriceChangeReasonRptViewDataAdapter() As IPriceChangeReasonRptViewDataAdapter
    Return Provider.GetPriceChangeReasonRptViewDataAdapter()
  End Function

  Public Shared Function GetProductDataAdapter() As IProductDataAdapter
    Return Provider.GetProductDataAdapter()
  End Function

  Public Shared Function GetProductAreaDataAdapter() As IProductAreaDataAdapter
    Return Provider.GetProductAreaDataAdapter()
  End Function

  Public Shared Function GetProductCompanyTypeViewDataAdapter() As IProductCompanyTypeViewDataAdapter
    Return Provider.GetProductCompanyTypeViewDataAdapter()
  End Function

  Public Shared Function GetProductGroupDataAdapter() As IProductGroupDataAdapter
    Return Provider.GetProductGroupDataAdapter()
  End Function

  Public Shared Function GetProductLocationDataAdapter() As IProductLocationDataAdapter
    Return Provider.GetProductLocationDataAdapter()
  End Function

  Public Shared Function GetProductPackagingDataAdapter() As IProductPackagingDataAdapter
    Return Provider.GetProductPackagingDataAdapter()
  End Function

  Public Shared Function GetProductSearchViewDataAdapter() As IProductSearchViewDataAdapter
    Return Provider.GetProductSearchViewDataAdapter()
  End Function

  ''' <summary>
  ''' ProductSearchView2 is its own adapter type, requested through its own Provider member, not a
  ''' second call to GetProductSearchViewDataAdapter.
  ''' </summary>
  Public Shared Function GetProductSearchView2DataAdapter() As IProductSearchView2DataAdapter
    Return Provider.GetProductSearchView2DataAdapter()
  End Function

  Public Shared Function GetProductTypeDataAdapter() As IProductTypeDataAdapter
    Return Provider.GetProductTypeDataAdapter()
  End Function

  Public Shared Function GetProductViewDataAdapter() As IProductViewDataAdapter
    Return Provider.GetProductViewDataAdapter()
  End Function

  Public Shared Function GetSearchOrderItemsDataAdapter() As ISearchOrderItemsDataAdapter
    Return Provider.GetSearchOrderItemsDataAdapter()
  End Function

  Public Shared Function GetSecurityLevelDataAdapter() As ISecurityLevelDataAdapter
    Return Provider.GetSecurityLevelDataAdapter()
  End Function

  Public Shared Function GetSpecialsDataAdapter() As ISpecialsDataAdapter
    Return Provider.GetSpecialsDataAdapter()
  End Function

  Public Shared Function GetSpecieDataAdapter() As ISpecieDataAdapter
    Return Provider.GetSpecieDataAdapter()
  End Function

  Public Shared Function GetStateDataAdapter() As IStateDataAdapter
    Return Provider.GetStateDataAdapter()
  End Function

  Public Shared Function GetSuburbDataAdapter() As ISuburbDataAdapter
    Return Provider.GetSuburbDataAdapter()
  End Function

  Public Shared Function GetSuburbSearchDataAdapter() As ISuburbSearchDataAdapter
    Return Provider.GetSuburbSearchDataAdapter()
  End Function

  ''' <summary>
  ''' Like every method above, this assumes Provider was installed before the first request, because
  ''' nothing in this class sets it.
  ''' </summary>
  Public Shared Function GetVehicleDataAdapter() As IVehicleDataAdapter
    Return Provider.GetVehicleDataAdapter()
  End Function
End Class
