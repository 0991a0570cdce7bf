''' <summary>
''' IDataAdapterFactory that returns a new adapter on every call. The grids create it with New or
''' by name (assembly RALBETO, type RALBETO.SimpleDataAdapterFactory).
''' </summary>
Public Class SimpleDataAdapterFactory
  Implements IDataAdapterFactory

  ''' <summary>
  ''' Each Get method calls a concrete adapter's parameterless constructor and returns the result as
  ''' its interface type, so code holding only an IDataAdapterFactory never names a concrete adapter
  ''' class. Because the instance is built inside the call and no field keeps it, two calls give two
  ''' separate objects; a caller that needs the same adapter again must keep the reference itself.
  ''' </summary>
  Public Function GetCallTransactionDataAdapter() As ICallTransactionDataAdapter Implements IDataAdapterFactory.GetCallTransactionDataAdapter
    Return New CallTransactionDataAdapter()
  End Function

  Public Function GetCompanyDataAdapter() As ICompanyDataAdapter Implements IDataAdapterFactory.GetCompanyDataAdapter
    Return New CompanyDataAdapter()
  End Function

  Public Function GetCompanyContactDataAdapter() As ICompanyContactDataAdapter Implements IDataAdapterFactory.GetCompanyContactDataAdapter
    Return New CompanyContactDataAdapter()
  End Function

  Public Function GetCompanyContactViewDataAdapter() As ICompanyContactViewDataAdapter Implements IDataAdapterFactory.GetCompanyContactViewDataAdapter
    Return New CompanyContactViewDataAdapter()
  End Function

  Public Function GetCompanyExceptionsDataAdapter() As ICompanyExceptionsDataAdapter Implements IDataAdapterFactory.GetCompanyExceptionsDataAdapter
    Return New CompanyExceptionsDataAdapter()
  End Function

  Public Function GetCompanyTypeDataAdapter() As ICompanyTypeDataAdapter Implements IDataAdapterFactory.GetCompanyTypeDataAdapter
    Return New CompanyTypeDataAdapter()
  End Function

  Public Function GetCompanyViewDataAdapter() As ICompanyViewDataAdapter Implements IDataAdapterFactory.GetCompanyViewDataAdapter
    Return New CompanyViewDataAdapter()
  End Function

  Public Function GetConfigDataAdapter() As IConfigDataAdapter Implements IDataAdapterFactory.GetConfigDataAdapter
    Return New ConfigDataAdapter()
  End Function

  ''' <summary>
  ''' Report view adapters such as this one are created the same way as the table adapters. The
  ''' factory does nothing different for read-only views, so any distinction lies in the adapter
  ''' classes.
  ''' </summary>
  Public Function GetCustomerSalesRptViewDataAdapter() As ICustomerSalesRptViewDataAdapter Implements IDataAdapterFactory.GetCustomerSalesRptViewDataAdapter
    Return New CustomerSalesRptViewDataAdapter()
  End Function

  ''' <summary>
  ''' Like the others, this is a plain New with no arguments. Nothing is cached or configured here,
  ''' so any setup the adapter needs happens in its own constructor.
  ''' </summary>
  Public Function GetCypherDataAdapter() As ICypherDataAdapter Implements IDataAdapterFactory.GetCypherDataAdapter
    Return New CypherDataAdapter()
  End Function

  Public Function GetDailyCallDataAdapter() As IDailyCallDataAdapter Implements IDataAdapterFactory.GetDailyCallDataAdapter
    Return New DailyCallDataAdapter()
  End Function

  Public Function GetDailyCallsOrderDetailsViewDataAdapter() As IDailyCallsOrderDetailsViewDataAdapter Implements IDataAdapterFactory.GetDailyCallsOrderDetailsViewDataAdapter
    Return New DailyCallsOrderDetailsViewDataAdapter()
  End Function

  Public Function GetDailyExtraCallDataAdapter() As IDailyExtraCallDataAdapter Implements IDataAdapterFactory.GetDailyExtraCallDataAdapter
    Return New DailyExtraCallDataAdapter()
  End Function

  Public Function GetDeliveryDataAdapter() As IDeliveryDataAdapter Implements IDataAdapterFactory.GetDeliveryDataAdapter
    Return New DeliveryDataAdapter()
  End Function

  Public Function GetDeliveryRptViewDataAdapter() As IDeliveryRptViewDataAdapter Implements IDataAdapterFactory.GetDeliveryRptViewDataAdapter
    Return New DeliveryRptViewDataAdapter()
  End Function

  Public Function GetDeliveryViewDataAdapter() As IDeliveryViewDataAdapter Implements IDataAdapterFactory.GetDeliveryViewDataAdapter
    Return New DeliveryViewDataAdapter()
  End Function

  Public Function GetEmployeeDataAdapter() As IEmployeeDataAdapter Implements IDataAdapterFactory.GetEmployeeDataAdapter
    Return New EmployeeDataAdapter()
  End Function

  Public Function GetEmployeePositionDataAdapter() As IEmployeePositionDataAdapter Implements IDataAdapterFactory.GetEmployeePositionDataAdapter
    Return New EmployeePositionDataAdapter()
  End Function

  Public Function GetEmployeeViewDataAdapter() As IEmployeeViewDataAdapter Implements IDataAdapterFactory.GetEmployeeViewDataAdapter
    Return New EmployeeViewDataAdapter()
  End Function

  Public Function GetGroupDataAdapter() As IGroupDataAdapter Implements IDataAdapterFactory.GetGroupDataAdapter
    Return New GroupDataAdapter()
  End Function

  Public Function GetLogDataAdapter() As ILogDataAdapter Implements IDataAdapterFactory.GetLogDataAdapter
    Return New LogDataAdapter()
  End Function

  Public Function GetLogTypeDataAdapter() As ILogTypeDataAdapter Implements IDataAdapterFactory.GetLogTypeDataAdapter
    Return New LogTypeDataAdapter()
  End Function

  Public Function GetLogViewDataAdapter() As ILogViewDataAdapter Implements IDataAdapterFactory.GetLogViewDataAdapter
    Return New LogViewDataAdapter()
  End Function

  Public Function GetOrderListRptViewDataAdapter() As IOrderListRptViewDataAdapter Implements IDataAdapterFactory.GetOrderListRptViewDataAdapter
    Return New OrderListRptViewDataAdapter()
  End Function

  Public Function GetOrderRptViewDataAdapter() As IOrderRptViewDataAdapter Implements IDataAdapterFactory.GetOrderRptViewDataAdapter
    Return New OrderRptViewDataAdapter()
  End Function

  Public Function GetOrdersDataAdapter() As IOrdersDataAdapter Implements IDataAdapterFactory.GetOrdersDataAdapter
    Return New OrdersDataAdapter()
  End Function

  Public Function GetOrderTemplatesDataAdapter() As IOrderTemplatesDataAdapter Implements IDataAdapterFactory.GetOrderTemplatesDataAdapter
    Return New OrderTemplatesDataAdapter()
  End Function

  Public Function GetOrderTemplateViewDataAdapter() As IOrderTemplateViewDataAdapter Implements IDataAdapterFactory.GetOrderTemplateViewDataAdapter
    Return New OrderTemplateViewDataAdapter()
  End Function

  Public Function GetOrderViewDataAdapter() As IOrderViewDataAdapter Implements IDataAdapterFactory.GetOrderViewDataAdapter
    Return New OrderViewDataAdapter()
  End Function

  Public Function GetPickingSlipViewDataAdapter() As IPickingSlipViewDataAdapter Implements IDataAdapterFactory.GetPickingSlipViewDataAdapter
    Return New PickingSlipViewDataAdapter()
  End Function

  Public Function GetPriceChangeReasonRptViewDataAdapter() As IPriceChangeReasonRptViewDataAdapter Implements IDataAdapterFactory.GetPriceChangeReasonRptViewDataAdapter
    Return New PriceChangeReasonRptViewDataAdapter()
  End Function

  Public Function GetProductDataAdapter() As IProductDataAdapter Implements IDataAdapterFactory.GetProductDataAdapter
    Return New ProductDataAdapter()
  End Function

  Public Function GetProductAreaDataAdapter() As IProductAreaDataAdapter Implements IDataAdapterFactory.GetProductAreaDataAdapter
    Return New ProductAreaDataAdapter()
  End Function

  Public Function GetProductCompanyTypeViewDataAdapter() As IProductCompanyTypeViewDataAdapter Implements IDataAdapterFactory.GetProductCompanyTypeViewDataAdapter
    Return New ProductCompanyTypeViewDataAdapter()
  End Function

  Public Function GetProductGroupDataAdapter() As IProductGroupDataAdapter Implements IDataAdapterFactory.GetProductGroupDataAdapter
    Return New ProductGroupDataAdapter()
  End Function

  Public Function GetProductLocationDataAdapter() As IProductLocationDataAdapter Implements IDataAdapterFactory.GetProductLocationDataAdapter
    Return New ProductLocationDataAdapter()
  End Function

  Public Function GetProductPackagingDataAdapter() As IProductPackagingDataAdapter Implements IDataAdapterFactory.GetProductPackagingDataAdapter
    Return New ProductPackagingDataAdapter()
  End Function

  ''' <summary>
  ''' ProductSearchView and ProductSearchView2 each have their own interface and class. Neither
  ''' method delegates to the other, so changing one adapter leaves the other untouched.
  ''' </summary>
  Public Function GetProductSearchViewDataAdapter() As IProductSearchViewDataAdapter Implements IDataAdapterFactory.GetProductSearchViewDataAdapter
    Return New ProductSearchViewDataAdapter()
  End Function

  Public Function GetProductSearchView2DataAdapter() As IProductSearchView2DataAdapter Implements IDataAdapterFactory.GetProductSearchView2DataAdapter
    Return New ProductSearchView2DataAdapter()
  End Function

  Public Function GetProductTypeDataAdapter() As IProductTypeDataAdapter Implements IDataAdapterFactory.GetProductTypeDataAdapter
    Return New ProductTypeDataAdapter()
  End Function

  Public Function GetProductViewDataAdapter() As IProductViewDataAdapter Implements IDataAdapterFactory.GetProductViewDataAdapter
    Return New ProductViewDataAdapter()
  End Function

  Public Function GetSearchOrderItemsDataAdapter() As ISearchOrderItemsDataAdapter Implements IDataAdapterFactory.GetSearchOrderItemsDataAdapter
    Return New SearchOrderItemsDataAdapter()
  End Function

  ''' <summary>
  ''' The adapter returned here is the one that fills and saves SecurityLevelDataSet. Callers get a
  ''' new adapter each time but pass it their own data set, so the row states and negative temporary
  ''' keys live in the data set, not in the factory.
  ''' </summary>
  Public Function GetSecurityLevelDataAdapter() As ISecurityLevelDataAdapter Implements IDataAdapterFactory.GetSecurityLevelDataAdapter
    Return New SecurityLevelDataAdapter()
  End Function

  Public Function GetSpecialsDataAdapter() As ISpecialsDataAdapter Implements IDataAdapterFactory.GetSpecialsDataAdapter
    Return New SpecialsDataAdapter()
  End Function

  Public Function GetSpecieDataAdapter() As ISpecieDataAdapter Implements IDataAdapterFactory.GetSpecieDataAdapter
    Return New SpecieDataAdapter()
  End Function

  Public Function GetStateDataAdapter() As IStateDataAdapter Implements IDataAdapterFactory.GetStateDataAdapter
    Return New StateDataAdapter()
  End Function

  Public Function GetSuburbDataAdapter() As ISuburbDataAdapter Implements IDataAdapterFactory.GetSuburbDataAdapter
    Return New SuburbDataAdapter()
  End Function

  Public Function GetSuburbSearchDataAdapter() As ISuburbSearchDataAdapter Implements IDataAdapterFactory.GetSuburbSearchDataAdapter
    Return New SuburbSearchDataAdapter()
  End Function

  ''' <summary>
  ''' The factory holds no fields, so it can be created once or per call without any difference in
  ''' what its methods return. A method added to IDataAdapterFactory must also be implemented here,
  ''' or this class will not compile.
  ''' </summary>
  Public Function GetVehicleDataAdapter() As IVehicleDataAdapter Implements IDataAdapterFactory.GetVehicleDataAdapter
    Return New VehicleDataAdapter()
  End Function
End Class
