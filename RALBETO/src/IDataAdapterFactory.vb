''' <summary>
''' Makes the adapters that DataAdapterFactory hands out, one Get method per adapter.
''' </summary>
Public Interface IDataAdapterFactory
  ''' <summary>
  ''' Each method returns an interface type, not a concrete adapter, so an implementation may return
  ''' any class that implements that interface. Adding a method here means every class that
  ''' implements IDataAdapterFactory must add a matching one.
  ''' </summary>
  Function GetCallTransactionDataAdapter() As ICallTransactionDataAdapter
  Function GetCompanyDataAdapter() As ICompanyDataAdapter
  Function GetCompanyContactDataAdapter() As ICompanyContactDataAdapter
  Function GetCompanyContactViewDataAdapter() As ICompanyContactViewDataAdapter
  Function GetCompanyExceptionsDataAdapter() As ICompanyExceptionsDataAdapter
  Function GetCompanyTypeDataAdapter() As ICompanyTypeDataAdapter
  Function GetCompanyViewDataAdapter() As ICompanyViewDataAdapter
  Function GetConfigDataAdapter() As IConfigDataAdapter
  Function GetCustomerSalesRptViewDataAdapter() As ICustomerSalesRptViewDataAdapter
  Function GetCypherDataAdapter() As ICypherDataAdapter
  Function GetDailyCallDataAdapter() As IDailyCallDataAdapter
  Function GetDailyCallsOrderDetailsViewDataAdapter() As IDailyCallsOrderDetailsViewDataAdapter
  Function GetDailyExtraCallDataAdapter() As IDailyExtraCallDataAdapter
  Function GetDeliveryDataAdapter() As IDeliveryDataAdapter
  Function GetDeliveryRptViewDataAdapter() As IDeliveryRptViewDataAdapter
  Function GetDeliveryViewDataAdapter() As IDeliveryViewDataAdapter
  Function GetEmployeeDataAdapter() As IEmployeeDataAdapter
  Function GetEmployeePositionDataAdapter() As IEmployeePositionDataAdapter
  Function GetEmployeeViewDataAdapter() As IEmployeeViewDataAdapter
  Function GetGroupDataAdapter() As IGroupDataAdapter
  Function GetLogDataAdapter() As ILogDataAdapter
  Function GetLogTypeDataAdapter() As ILogTypeDataAdapter
  Function GetLogViewDataAdapter() As ILogViewDataAdapter
  Function GetOrderListRptViewDataAdapter() As IOrderListRptViewDataAdapter
  Function GetOrderRptViewDataAdapter() As IOrderRptViewDataAdapter
  Function GetOrdersDataAdapter() As IOrdersDataAdapter
  Function GetOrderTemplatesDataAdapter() As IOrderTemplatesDataAdapter
  Function GetOrderTemplateViewDataAdapter() As IOrderTemplateViewDataAdapter
  Function GetOrderViewDataAdapter() As IOrderViewDataAdapter
  Function GetPickingSlipViewDataAdapter() As IPickingSlipViewDataAdapter
  Function GetPriceChangeReasonRptViewDataAdapter() As IPriceChangeReasonRptViewDataAdapter
  Function GetProductDataAdapter() As IProductDataAdapter
  Function GetProductAreaDataAdapter() As IProductAreaDataAdapter
  Function GetProductCompanyTypeViewDataAdapter() As IProductCompanyTypeViewDataAdapter
  Function GetProductGroupDataAdapter() As IProductGroupDataAdapter
  Function GetProductLocationDataAdapter() As IProductLocationDataAdapter
  Function GetProductPackagingDataAdapter() As IProductPackagingDataAdapter
  Function GetProductSearchViewDataAdapter() As IProductSearchViewDataAdapter
  ''' <summary>
  ''' This returns IProductSearchView2DataAdapter, a different interface type from the one
  ''' GetProductSearchViewDataAdapter returns, so callers cannot use one method's result where the
  ''' other's is expected.
  ''' </summary>
  Function GetProductSearchView2DataAdapter() As IProductSearchView2DataAdapter
  Function GetProductTypeDataAdapter() As IProductTypeDataAdapter
  Function GetProductViewDataAdapter() As IProductViewDataAdapter
  Function GetSearchOrderItemsDataAdapter() As ISearchOrderItemsDataAdapter
  Function GetSecurityLevelDataAdapter() As ISecurityLevelDataAdapter
  Function GetSpecialsDataAdapter() As ISpecialsDataAdapter
  Function GetSpecieDataAdapter() As ISpecieDataAdapter
  Function GetStateDataAdapter() As IStateDataAdapter
  Function GetSuburbDataAdapter() As ISuburbDataAdapter
  Function GetSuburbSearchDataAdapter() As ISuburbSearchDataAdapter
  Function GetVehicleDataAdapter() As IVehicleDataAdapter
End Interface
