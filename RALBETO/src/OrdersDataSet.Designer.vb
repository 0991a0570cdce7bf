Option Strict Off
Option Explicit On

Imports System



Partial Public Class OrdersDataSet
    Inherits Global.System.Data.DataSet

    Partial Public Class OrdersDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable


#Region " Column Creation "

        Public Sub InitClass()

            Me.columnOrderID = New Global.System.Data.DataColumn("OrderID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnOrderID.AllowDBNull = False
            Me.columnOrderID.Caption = "Order ID"
            Me.columnOrderID.Unique = True
            Me.columnOrderID.AutoIncrement = True
            Me.columnOrderID.AutoIncrementSeed = -1
            Me.columnOrderID.AutoIncrementStep = -1
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderID.ExtendedProperties.Add("AutoNumber", "true")
            Me.columnOrderID.ExtendedProperties.Add("IsKey", "true")
            Me.columnOrderID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderID.ExtendedProperties.Add("Description", "Order ID")
            Me.columnOrderID.ExtendedProperties.Add("Length", "5")
            Me.columnOrderID.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnOrderID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.InternalName", "OrderID")
            Me.Columns.Add(Me.columnOrderID)

            Me.columnEmployeeID = New Global.System.Data.DataColumn("EmployeeID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnEmployeeID.AllowDBNull = False
            Me.columnEmployeeID.Caption = "Employee ID"
            Me.columnEmployeeID.DefaultValue = Global.System.Convert.DBNull
            Me.columnEmployeeID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnEmployeeID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnEmployeeID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnEmployeeID.ExtendedProperties.Add("IsKey", "false")
            Me.columnEmployeeID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnEmployeeID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnEmployeeID.ExtendedProperties.Add("Description", "Employee ID")
            Me.columnEmployeeID.ExtendedProperties.Add("Length", "5")
            Me.columnEmployeeID.ExtendedProperties.Add("Decimals", "0")
            Me.columnEmployeeID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnEmployeeID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnEmployeeID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnEmployeeID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnEmployeeID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnEmployeeID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnEmployeeID.ExtendedProperties.Add("Deklarit.InternalName", "EmployeeID")
            Me.Columns.Add(Me.columnEmployeeID)

            Me.columnSalesRepID = New Global.System.Data.DataColumn("SalesRepID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnSalesRepID.AllowDBNull = True
            Me.columnSalesRepID.Caption = "Employee ID"
            Me.columnSalesRepID.DefaultValue = Global.System.Convert.DBNull
            Me.columnSalesRepID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnSalesRepID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnSalesRepID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnSalesRepID.ExtendedProperties.Add("SuperType", "EmployeeID")
            Me.columnSalesRepID.ExtendedProperties.Add("SubtypeGroup", "SalesRep")
            Me.columnSalesRepID.ExtendedProperties.Add("IsKey", "false")
            Me.columnSalesRepID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnSalesRepID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnSalesRepID.ExtendedProperties.Add("Description", "Employee ID")
            Me.columnSalesRepID.ExtendedProperties.Add("Length", "5")
            Me.columnSalesRepID.ExtendedProperties.Add("Decimals", "0")
            Me.columnSalesRepID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnSalesRepID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnSalesRepID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnSalesRepID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnSalesRepID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnSalesRepID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnSalesRepID.ExtendedProperties.Add("Deklarit.InternalName", "SalesRepID")
            Me.Columns.Add(Me.columnSalesRepID)

            Me.columnCompanyID = New Global.System.Data.DataColumn("CompanyID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnCompanyID.AllowDBNull = True
            Me.columnCompanyID.Caption = "Company ID"
            Me.columnCompanyID.DefaultValue = Global.System.Convert.DBNull
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyID.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyID.ExtendedProperties.Add("Description", "Company ID")
            Me.columnCompanyID.ExtendedProperties.Add("Length", "5")
            Me.columnCompanyID.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnCompanyID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.InternalName", "CompanyID")
            Me.Columns.Add(Me.columnCompanyID)

            Me.columnCompanyName = New Global.System.Data.DataColumn("CompanyName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyName.AllowDBNull = True
            Me.columnCompanyName.Caption = "Company Name"
            Me.columnCompanyName.MaxLength = 50
            Me.columnCompanyName.DefaultValue = Global.System.Convert.DBNull
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyName.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyName.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyName.ExtendedProperties.Add("Description", "Company Name")
            Me.columnCompanyName.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyName.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyName.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.InternalName", "CompanyName")
            Me.Columns.Add(Me.columnCompanyName)

            Me.columnFreightCompanyID = New Global.System.Data.DataColumn("FreightCompanyID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnFreightCompanyID.AllowDBNull = True
            Me.columnFreightCompanyID.Caption = "Freight Company ID"
            Me.columnFreightCompanyID.DefaultValue = Global.System.Convert.DBNull
            Me.columnFreightCompanyID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnFreightCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnFreightCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnFreightCompanyID.ExtendedProperties.Add("IsKey", "false")
            Me.columnFreightCompanyID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnFreightCompanyID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnFreightCompanyID.ExtendedProperties.Add("Description", "Freight Company ID")
            Me.columnFreightCompanyID.ExtendedProperties.Add("Length", "5")
            Me.columnFreightCompanyID.ExtendedProperties.Add("Decimals", "0")
            Me.columnFreightCompanyID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnFreightCompanyID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnFreightCompanyID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnFreightCompanyID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnFreightCompanyID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnFreightCompanyID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnFreightCompanyID.ExtendedProperties.Add("Deklarit.InternalName", "FreightCompanyID")
            Me.Columns.Add(Me.columnFreightCompanyID)

            Me.columnFreightCompanyDescription = New Global.System.Data.DataColumn("FreightCompanyDescription", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnFreightCompanyDescription.AllowDBNull = True
            Me.columnFreightCompanyDescription.Caption = "Freight Company Description"
            Me.columnFreightCompanyDescription.MaxLength = 50
            Me.columnFreightCompanyDescription.DefaultValue = Global.System.Convert.DBNull
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Description", "Freight Company Description")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Length", "50")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Deklarit.InternalName", "FreightCompanyDescription")
            Me.Columns.Add(Me.columnFreightCompanyDescription)

            Me.columnOrdersLocationID = New Global.System.Data.DataColumn("OrdersLocationID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnOrdersLocationID.AllowDBNull = True
            Me.columnOrdersLocationID.Caption = "Orders Location ID"
            Me.columnOrdersLocationID.DefaultValue = Global.System.Convert.DBNull
            Me.columnOrdersLocationID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrdersLocationID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrdersLocationID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrdersLocationID.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrdersLocationID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrdersLocationID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrdersLocationID.ExtendedProperties.Add("Description", "Location ID")
            Me.columnOrdersLocationID.ExtendedProperties.Add("Length", "5")
            Me.columnOrdersLocationID.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrdersLocationID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrdersLocationID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnOrdersLocationID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrdersLocationID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrdersLocationID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrdersLocationID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrdersLocationID.ExtendedProperties.Add("Deklarit.InternalName", "OrdersLocationID")
            Me.Columns.Add(Me.columnOrdersLocationID)

            Me.columnOrdersLocationDescription = New Global.System.Data.DataColumn("OrdersLocationDescription", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnOrdersLocationDescription.AllowDBNull = True
            Me.columnOrdersLocationDescription.Caption = "Orders Location Description"
            Me.columnOrdersLocationDescription.MaxLength = 50
            Me.columnOrdersLocationDescription.DefaultValue = Global.System.Convert.DBNull
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Description", "Location")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Length", "50")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Deklarit.InternalName", "OrdersLocationDescription")
            Me.Columns.Add(Me.columnOrdersLocationDescription)

            Me.columnCreditReasonID = New Global.System.Data.DataColumn("CreditReasonID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnCreditReasonID.AllowDBNull = True
            Me.columnCreditReasonID.Caption = "Credit Reason ID"
            Me.columnCreditReasonID.DefaultValue = Global.System.Convert.DBNull
            Me.columnCreditReasonID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCreditReasonID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCreditReasonID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCreditReasonID.ExtendedProperties.Add("IsKey", "false")
            Me.columnCreditReasonID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCreditReasonID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCreditReasonID.ExtendedProperties.Add("Description", "Credit Reason ID")
            Me.columnCreditReasonID.ExtendedProperties.Add("Length", "5")
            Me.columnCreditReasonID.ExtendedProperties.Add("Decimals", "0")
            Me.columnCreditReasonID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCreditReasonID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnCreditReasonID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCreditReasonID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCreditReasonID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCreditReasonID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCreditReasonID.ExtendedProperties.Add("Deklarit.InternalName", "CreditReasonID")
            Me.Columns.Add(Me.columnCreditReasonID)

            Me.columnCreditReasonDescription = New Global.System.Data.DataColumn("CreditReasonDescription", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCreditReasonDescription.AllowDBNull = True
            Me.columnCreditReasonDescription.Caption = "Credit Reason Description"
            Me.columnCreditReasonDescription.MaxLength = 50
            Me.columnCreditReasonDescription.DefaultValue = Global.System.Convert.DBNull
            Me.columnCreditReasonDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCreditReasonDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCreditReasonDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCreditReasonDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnCreditReasonDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCreditReasonDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCreditReasonDescription.ExtendedProperties.Add("Description", "Credit Reason Description")
            Me.columnCreditReasonDescription.ExtendedProperties.Add("Length", "50")
            Me.columnCreditReasonDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnCreditReasonDescription.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCreditReasonDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCreditReasonDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCreditReasonDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCreditReasonDescription.ExtendedProperties.Add("Deklarit.InternalName", "CreditReasonDescription")
            Me.Columns.Add(Me.columnCreditReasonDescription)

            Me.columnCreditInvoiceNum = New Global.System.Data.DataColumn("CreditInvoiceNum", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCreditInvoiceNum.AllowDBNull = True
            Me.columnCreditInvoiceNum.Caption = "Credit Invoice Num"
            Me.columnCreditInvoiceNum.MaxLength = 20
            Me.columnCreditInvoiceNum.DefaultValue = Global.System.Convert.DBNull
            Me.columnCreditInvoiceNum.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCreditInvoiceNum.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCreditInvoiceNum.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCreditInvoiceNum.ExtendedProperties.Add("IsKey", "false")
            Me.columnCreditInvoiceNum.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCreditInvoiceNum.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCreditInvoiceNum.ExtendedProperties.Add("Description", "Credit Invoice Num")
            Me.columnCreditInvoiceNum.ExtendedProperties.Add("Length", "20")
            Me.columnCreditInvoiceNum.ExtendedProperties.Add("Decimals", "0")
            Me.columnCreditInvoiceNum.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCreditInvoiceNum.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCreditInvoiceNum.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCreditInvoiceNum.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCreditInvoiceNum.ExtendedProperties.Add("Deklarit.InternalName", "CreditInvoiceNum")
            Me.Columns.Add(Me.columnCreditInvoiceNum)

            Me.columnCreditNote = New Global.System.Data.DataColumn("CreditNote", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCreditNote.AllowDBNull = True
            Me.columnCreditNote.Caption = "Credit Note"
            Me.columnCreditNote.DefaultValue = Global.System.Convert.DBNull
            Me.columnCreditNote.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCreditNote.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCreditNote.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCreditNote.ExtendedProperties.Add("IsKey", "false")
            Me.columnCreditNote.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCreditNote.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCreditNote.ExtendedProperties.Add("Description", "Credit Note")
            Me.columnCreditNote.ExtendedProperties.Add("Length", "500")
            Me.columnCreditNote.ExtendedProperties.Add("Decimals", "0")
            Me.columnCreditNote.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCreditNote.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCreditNote.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCreditNote.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCreditNote.ExtendedProperties.Add("Deklarit.InternalName", "CreditNote")
            Me.Columns.Add(Me.columnCreditNote)

            Me.columnOrderNo = New Global.System.Data.DataColumn("OrderNo", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnOrderNo.AllowDBNull = False
            Me.columnOrderNo.Caption = "Order No"
            Me.columnOrderNo.MaxLength = 24
            Me.columnOrderNo.DefaultValue = Global.System.Convert.DBNull
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderNo.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderNo.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderNo.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderNo.ExtendedProperties.Add("Description", "Order No")
            Me.columnOrderNo.ExtendedProperties.Add("Length", "24")
            Me.columnOrderNo.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderNo.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderNo.ExtendedProperties.Add("DomainType", "OrderNoType")
            Me.columnOrderNo.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderNo.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.InternalName", "OrderNo")
            Me.Columns.Add(Me.columnOrderNo)

            Me.columnOrderedDate = New Global.System.Data.DataColumn("OrderedDate", GetType(System.DateTime), "", System.Data.MappingType.Element)
            Me.columnOrderedDate.AllowDBNull = False
            Me.columnOrderedDate.Caption = "Ordered Date"
            Me.columnOrderedDate.DefaultValue = Global.System.Convert.DBNull
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderedDate.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderedDate.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderedDate.ExtendedProperties.Add("DeklaritType", "dtime")
            Me.columnOrderedDate.ExtendedProperties.Add("Description", "Ordered Date")
            Me.columnOrderedDate.ExtendedProperties.Add("Length", "7")
            Me.columnOrderedDate.ExtendedProperties.Add("Decimals", "5")
            Me.columnOrderedDate.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderedDate.ExtendedProperties.Add("DomainType", "DateType")
            Me.columnOrderedDate.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderedDate.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.InternalName", "OrderedDate")
            Me.Columns.Add(Me.columnOrderedDate)

            Me.columnOrderDiscount = New Global.System.Data.DataColumn("OrderDiscount", GetType(System.Decimal), "", System.Data.MappingType.Element)
            Me.columnOrderDiscount.AllowDBNull = True
            Me.columnOrderDiscount.Caption = "Order Discount"
            Me.columnOrderDiscount.DefaultValue = CType(0, Double)
            Me.columnOrderDiscount.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderDiscount.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderDiscount.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderDiscount.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderDiscount.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderDiscount.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderDiscount.ExtendedProperties.Add("Description", "Order Discount")
            Me.columnOrderDiscount.ExtendedProperties.Add("Length", "5")
            Me.columnOrderDiscount.ExtendedProperties.Add("Decimals", "2")
            Me.columnOrderDiscount.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderDiscount.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnOrderDiscount.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderDiscount.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderDiscount.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderDiscount.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderDiscount.ExtendedProperties.Add("Deklarit.InternalName", "OrderDiscount")
            Me.Columns.Add(Me.columnOrderDiscount)

            Me.columnOrderTotalWeight = New Global.System.Data.DataColumn("OrderTotalWeight", GetType(System.Decimal), "", System.Data.MappingType.Element)
            Me.columnOrderTotalWeight.AllowDBNull = True
            Me.columnOrderTotalWeight.Caption = "Order Total Weight"
            Me.columnOrderTotalWeight.DefaultValue = CType(0, Double)
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Description", "Order Total Weight")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Length", "5")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Decimals", "2")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("DomainType", "WeightType")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Deklarit.InternalName", "OrderTotalWeight")
            Me.Columns.Add(Me.columnOrderTotalWeight)

            Me.columnOrderTotalCost = New Global.System.Data.DataColumn("OrderTotalCost", GetType(System.Decimal), "", System.Data.MappingType.Element)
            Me.columnOrderTotalCost.AllowDBNull = True
            Me.columnOrderTotalCost.Caption = "Order Total Cost"
            Me.columnOrderTotalCost.DefaultValue = CType(0, Double)
            Me.columnOrderTotalCost.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderTotalCost.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderTotalCost.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderTotalCost.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Description", "Order Total Cost")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Length", "5")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Decimals", "2")
            Me.columnOrderTotalCost.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderTotalCost.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnOrderTotalCost.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Deklarit.InternalName", "OrderTotalCost")
            Me.Columns.Add(Me.columnOrderTotalCost)

            Me.columnOrderTotalCostWithDiscount = New Global.System.Data.DataColumn("OrderTotalCostWithDiscount", GetType(System.Decimal), "", System.Data.MappingType.Element)
            Me.columnOrderTotalCostWithDiscount.AllowDBNull = True
            Me.columnOrderTotalCostWithDiscount.Caption = "Order Total Cost With Discount"
            Me.columnOrderTotalCostWithDiscount.DefaultValue = Global.System.Convert.DBNull
            Me.columnOrderTotalCostWithDiscount.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderTotalCostWithDiscount.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderTotalCostWithDiscount.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderTotalCostWithDiscount.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderTotalCostWithDiscount.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderTotalCostWithDiscount.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderTotalCostWithDiscount.ExtendedProperties.Add("Description", "Order Total Cost With Discount")
            Me.columnOrderTotalCostWithDiscount.ExtendedProperties.Add("Length", "5")
            Me.columnOrderTotalCostWithDiscount.ExtendedProperties.Add("Decimals", "2")
            Me.columnOrderTotalCostWithDiscount.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderTotalCostWithDiscount.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnOrderTotalCostWithDiscount.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderTotalCostWithDiscount.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderTotalCostWithDiscount.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderTotalCostWithDiscount.ExtendedProperties.Add("Deklarit.InternalName", "OrderTotalCostWithDiscount")
            Me.Columns.Add(Me.columnOrderTotalCostWithDiscount)

            Me.columnOrderInstructions = New Global.System.Data.DataColumn("OrderInstructions", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnOrderInstructions.AllowDBNull = False
            Me.columnOrderInstructions.Caption = "Order Instructions"
            Me.columnOrderInstructions.DefaultValue = Global.System.Convert.DBNull
            Me.columnOrderInstructions.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderInstructions.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderInstructions.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderInstructions.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderInstructions.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderInstructions.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderInstructions.ExtendedProperties.Add("Description", "Order Instructions")
            Me.columnOrderInstructions.ExtendedProperties.Add("Length", "500")
            Me.columnOrderInstructions.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderInstructions.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderInstructions.ExtendedProperties.Add("DomainType", "NoteType")
            Me.columnOrderInstructions.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderInstructions.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderInstructions.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderInstructions.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderInstructions.ExtendedProperties.Add("Deklarit.InternalName", "OrderInstructions")
            Me.Columns.Add(Me.columnOrderInstructions)

            Me.columnOrderNote = New Global.System.Data.DataColumn("OrderNote", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnOrderNote.AllowDBNull = False
            Me.columnOrderNote.Caption = "Order Note"
            Me.columnOrderNote.DefaultValue = " "
            Me.columnOrderNote.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderNote.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderNote.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderNote.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderNote.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderNote.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderNote.ExtendedProperties.Add("Description", "Order Note")
            Me.columnOrderNote.ExtendedProperties.Add("Length", "500")
            Me.columnOrderNote.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderNote.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderNote.ExtendedProperties.Add("DomainType", "NoteType")
            Me.columnOrderNote.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderNote.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderNote.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderNote.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderNote.ExtendedProperties.Add("Deklarit.InternalName", "OrderNote")
            Me.Columns.Add(Me.columnOrderNote)

            Me.columnOrderCartonCount = New Global.System.Data.DataColumn("OrderCartonCount", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnOrderCartonCount.AllowDBNull = True
            Me.columnOrderCartonCount.Caption = "Order Carton Count"
            Me.columnOrderCartonCount.DefaultValue = Global.System.Convert.DBNull
            Me.columnOrderCartonCount.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderCartonCount.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderCartonCount.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderCartonCount.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Description", "Order Carton Count")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Length", "5")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderCartonCount.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderCartonCount.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Deklarit.InternalName", "OrderCartonCount")
            Me.Columns.Add(Me.columnOrderCartonCount)

            Me.columnOrderHookCount = New Global.System.Data.DataColumn("OrderHookCount", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnOrderHookCount.AllowDBNull = True
            Me.columnOrderHookCount.Caption = "Order Hook Count"
            Me.columnOrderHookCount.DefaultValue = Global.System.Convert.DBNull
            Me.columnOrderHookCount.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderHookCount.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderHookCount.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderHookCount.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderHookCount.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderHookCount.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderHookCount.ExtendedProperties.Add("Description", "Order Hook Count")
            Me.columnOrderHookCount.ExtendedProperties.Add("Length", "5")
            Me.columnOrderHookCount.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderHookCount.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderHookCount.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderHookCount.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderHookCount.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderHookCount.ExtendedProperties.Add("Deklarit.InternalName", "OrderHookCount")
            Me.Columns.Add(Me.columnOrderHookCount)

            Me.columnOrderHalfPackaged = New Global.System.Data.DataColumn("OrderHalfPackaged", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderHalfPackaged.AllowDBNull = False
            Me.columnOrderHalfPackaged.Caption = "Order Half Packaged"
            Me.columnOrderHalfPackaged.DefaultValue = CType(0, Boolean)
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Description", "Order Half Packaged")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Length", "1")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Deklarit.InternalName", "OrderHalfPackaged")
            Me.Columns.Add(Me.columnOrderHalfPackaged)

            Me.columnOrderPackaged = New Global.System.Data.DataColumn("OrderPackaged", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderPackaged.AllowDBNull = False
            Me.columnOrderPackaged.Caption = "Order Packaged"
            Me.columnOrderPackaged.DefaultValue = CType(0, Boolean)
            Me.columnOrderPackaged.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderPackaged.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderPackaged.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderPackaged.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderPackaged.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderPackaged.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderPackaged.ExtendedProperties.Add("Description", "Order Packaged")
            Me.columnOrderPackaged.ExtendedProperties.Add("Length", "1")
            Me.columnOrderPackaged.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderPackaged.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderPackaged.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnOrderPackaged.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderPackaged.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderPackaged.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderPackaged.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderPackaged.ExtendedProperties.Add("Deklarit.InternalName", "OrderPackaged")
            Me.Columns.Add(Me.columnOrderPackaged)

            Me.columnOrderPickup = New Global.System.Data.DataColumn("OrderPickup", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderPickup.AllowDBNull = False
            Me.columnOrderPickup.Caption = "Order Pickup"
            Me.columnOrderPickup.DefaultValue = CType(0, Boolean)
            Me.columnOrderPickup.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderPickup.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderPickup.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderPickup.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderPickup.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderPickup.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderPickup.ExtendedProperties.Add("Description", "Order Pickup")
            Me.columnOrderPickup.ExtendedProperties.Add("Length", "1")
            Me.columnOrderPickup.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderPickup.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderPickup.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnOrderPickup.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderPickup.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderPickup.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderPickup.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderPickup.ExtendedProperties.Add("Deklarit.InternalName", "OrderPickup")
            Me.Columns.Add(Me.columnOrderPickup)

            Me.columnOrderCheckoutDate = New Global.System.Data.DataColumn("OrderCheckoutDate", GetType(System.DateTime), "", System.Data.MappingType.Element)
            Me.columnOrderCheckoutDate.AllowDBNull = False
            Me.columnOrderCheckoutDate.Caption = "Order Checkout Date"
            Me.columnOrderCheckoutDate.DefaultValue = Global.System.Convert.DBNull
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("DeklaritType", "dtime")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Description", "Order Checkout Date")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Length", "7")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Decimals", "5")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("DomainType", "DateType")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.InternalName", "OrderCheckoutDate")
            Me.Columns.Add(Me.columnOrderCheckoutDate)

            Me.columnOrderDelivery = New Global.System.Data.DataColumn("OrderDelivery", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderDelivery.AllowDBNull = False
            Me.columnOrderDelivery.Caption = "Order Delivery"
            Me.columnOrderDelivery.DefaultValue = CType(0, Boolean)
            Me.columnOrderDelivery.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderDelivery.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderDelivery.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderDelivery.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderDelivery.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderDelivery.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderDelivery.ExtendedProperties.Add("Description", "Order Delivery")
            Me.columnOrderDelivery.ExtendedProperties.Add("Length", "1")
            Me.columnOrderDelivery.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderDelivery.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderDelivery.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnOrderDelivery.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderDelivery.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderDelivery.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderDelivery.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderDelivery.ExtendedProperties.Add("Deklarit.InternalName", "OrderDelivery")
            Me.Columns.Add(Me.columnOrderDelivery)

            Me.columnOrderReady = New Global.System.Data.DataColumn("OrderReady", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderReady.AllowDBNull = True
            Me.columnOrderReady.Caption = "Order Ready"
            Me.columnOrderReady.DefaultValue = CType(0, Boolean)
            Me.columnOrderReady.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderReady.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderReady.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderReady.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderReady.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderReady.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderReady.ExtendedProperties.Add("Description", "Order Ready")
            Me.columnOrderReady.ExtendedProperties.Add("Length", "1")
            Me.columnOrderReady.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderReady.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderReady.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnOrderReady.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderReady.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderReady.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderReady.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderReady.ExtendedProperties.Add("Deklarit.InternalName", "OrderReady")
            Me.Columns.Add(Me.columnOrderReady)

            Me.columnOrderExported = New Global.System.Data.DataColumn("OrderExported", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderExported.AllowDBNull = True
            Me.columnOrderExported.Caption = "Order Exported"
            Me.columnOrderExported.DefaultValue = CType(0, Boolean)
            Me.columnOrderExported.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderExported.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderExported.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderExported.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderExported.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderExported.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderExported.ExtendedProperties.Add("Description", "Order Exported")
            Me.columnOrderExported.ExtendedProperties.Add("Length", "1")
            Me.columnOrderExported.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderExported.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderExported.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnOrderExported.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderExported.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderExported.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderExported.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderExported.ExtendedProperties.Add("Deklarit.InternalName", "OrderExported")
            Me.Columns.Add(Me.columnOrderExported)

            Me.columnOrderPrinted = New Global.System.Data.DataColumn("OrderPrinted", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderPrinted.AllowDBNull = True
            Me.columnOrderPrinted.Caption = "Order Printed"
            Me.columnOrderPrinted.DefaultValue = CType(0, Boolean)
            Me.columnOrderPrinted.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderPrinted.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderPrinted.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderPrinted.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderPrinted.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderPrinted.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderPrinted.ExtendedProperties.Add("Description", "Order Printed")
            Me.columnOrderPrinted.ExtendedProperties.Add("Length", "1")
            Me.columnOrderPrinted.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderPrinted.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderPrinted.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnOrderPrinted.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderPrinted.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderPrinted.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderPrinted.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderPrinted.ExtendedProperties.Add("Deklarit.InternalName", "OrderPrinted")
            Me.Columns.Add(Me.columnOrderPrinted)

            Me.columnOrderSlip = New Global.System.Data.DataColumn("OrderSlip", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderSlip.AllowDBNull = True
            Me.columnOrderSlip.Caption = "Order Slip"
            Me.columnOrderSlip.DefaultValue = CType(0, Boolean)
            Me.columnOrderSlip.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderSlip.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderSlip.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderSlip.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderSlip.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderSlip.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderSlip.ExtendedProperties.Add("Description", "Order Slip")
            Me.columnOrderSlip.ExtendedProperties.Add("Length", "1")
            Me.columnOrderSlip.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderSlip.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderSlip.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderSlip.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderSlip.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderSlip.ExtendedProperties.Add("Deklarit.InternalName", "OrderSlip")
            Me.Columns.Add(Me.columnOrderSlip)

            Me.columnOrderAccountID = New Global.System.Data.DataColumn("OrderAccountID", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnOrderAccountID.AllowDBNull = True
            Me.columnOrderAccountID.Caption = "Order Account ID"
            Me.columnOrderAccountID.MaxLength = 50
            Me.columnOrderAccountID.DefaultValue = Global.System.Convert.DBNull
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderAccountID.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderAccountID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderAccountID.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderAccountID.ExtendedProperties.Add("Description", "Order Account ID")
            Me.columnOrderAccountID.ExtendedProperties.Add("Length", "50")
            Me.columnOrderAccountID.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderAccountID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderAccountID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.InternalName", "OrderAccountID")
            Me.Columns.Add(Me.columnOrderAccountID)

            Me.columnOrderInactive = New Global.System.Data.DataColumn("OrderInactive", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderInactive.AllowDBNull = False
            Me.columnOrderInactive.Caption = "Order Inactive"
            Me.columnOrderInactive.DefaultValue = Global.System.Convert.DBNull
            Me.columnOrderInactive.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderInactive.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderInactive.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderInactive.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderInactive.ExtendedProperties.Add("Description", "Order Inactive")
            Me.columnOrderInactive.ExtendedProperties.Add("Length", "1")
            Me.columnOrderInactive.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderInactive.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderInactive.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnOrderInactive.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderInactive.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderInactive.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderInactive.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderInactive.ExtendedProperties.Add("Deklarit.InternalName", "OrderInactive")
            Me.Columns.Add(Me.columnOrderInactive)

            Me.columnOrderLocked = New Global.System.Data.DataColumn("OrderLocked", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderLocked.AllowDBNull = True
            Me.columnOrderLocked.Caption = "Order Locked"
            Me.columnOrderLocked.DefaultValue = CType(0, Boolean)
            Me.columnOrderLocked.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderLocked.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderLocked.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderLocked.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderLocked.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderLocked.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderLocked.ExtendedProperties.Add("Description", "Order Locked")
            Me.columnOrderLocked.ExtendedProperties.Add("Length", "1")
            Me.columnOrderLocked.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderLocked.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderLocked.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderLocked.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderLocked.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderLocked.ExtendedProperties.Add("Deklarit.InternalName", "OrderLocked")
            Me.Columns.Add(Me.columnOrderLocked)

            Me.columnOrderLockDateTime = New Global.System.Data.DataColumn("OrderLockDateTime", GetType(System.DateTime), "", System.Data.MappingType.Element)
            Me.columnOrderLockDateTime.AllowDBNull = True
            Me.columnOrderLockDateTime.Caption = "Order Lock Date Time"
            Me.columnOrderLockDateTime.DefaultValue = Global.System.Convert.DBNull
            Me.columnOrderLockDateTime.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderLockDateTime.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderLockDateTime.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderLockDateTime.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderLockDateTime.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderLockDateTime.ExtendedProperties.Add("DeklaritType", "dtime")
            Me.columnOrderLockDateTime.ExtendedProperties.Add("Description", "Order Lock Date Time")
            Me.columnOrderLockDateTime.ExtendedProperties.Add("Length", "7")
            Me.columnOrderLockDateTime.ExtendedProperties.Add("Decimals", "5")
            Me.columnOrderLockDateTime.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderLockDateTime.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderLockDateTime.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderLockDateTime.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderLockDateTime.ExtendedProperties.Add("Deklarit.InternalName", "OrderLockDateTime")
            Me.Columns.Add(Me.columnOrderLockDateTime)

            Me.columnOrderTotalItemOrdered = New Global.System.Data.DataColumn("OrderTotalItemOrdered", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnOrderTotalItemOrdered.AllowDBNull = True
            Me.columnOrderTotalItemOrdered.Caption = "Order Total Item Ord"
            Me.columnOrderTotalItemOrdered.DefaultValue = Global.System.Convert.DBNull
            Me.columnOrderTotalItemOrdered.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderTotalItemOrdered.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderTotalItemOrdered.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderTotalItemOrdered.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderTotalItemOrdered.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderTotalItemOrdered.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderTotalItemOrdered.ExtendedProperties.Add("Description", "Order Total Item Ord")
            Me.columnOrderTotalItemOrdered.ExtendedProperties.Add("Length", "5")
            Me.columnOrderTotalItemOrdered.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderTotalItemOrdered.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderTotalItemOrdered.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderTotalItemOrdered.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderTotalItemOrdered.ExtendedProperties.Add("Deklarit.InternalName", "OrderTotalItemOrdered")
            Me.Columns.Add(Me.columnOrderTotalItemOrdered)

            Me.columnOrderTotalItemPicked = New Global.System.Data.DataColumn("OrderTotalItemPicked", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnOrderTotalItemPicked.AllowDBNull = True
            Me.columnOrderTotalItemPicked.Caption = "Order Total Item Picked"
            Me.columnOrderTotalItemPicked.DefaultValue = Global.System.Convert.DBNull
            Me.columnOrderTotalItemPicked.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderTotalItemPicked.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderTotalItemPicked.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderTotalItemPicked.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderTotalItemPicked.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderTotalItemPicked.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderTotalItemPicked.ExtendedProperties.Add("Description", "Order Total Item Picked")
            Me.columnOrderTotalItemPicked.ExtendedProperties.Add("Length", "5")
            Me.columnOrderTotalItemPicked.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderTotalItemPicked.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderTotalItemPicked.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderTotalItemPicked.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderTotalItemPicked.ExtendedProperties.Add("Deklarit.InternalName", "OrderTotalItemPicked")
            Me.Columns.Add(Me.columnOrderTotalItemPicked)

            Me.columnOrderTotalItemPickedWeight = New Global.System.Data.DataColumn("OrderTotalItemPickedWeight", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnOrderTotalItemPickedWeight.AllowDBNull = True
            Me.columnOrderTotalItemPickedWeight.Caption = "Order Total Item Picked Weight"
            Me.columnOrderTotalItemPickedWeight.DefaultValue = Global.System.Convert.DBNull
            Me.columnOrderTotalItemPickedWeight.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderTotalItemPickedWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderTotalItemPickedWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderTotalItemPickedWeight.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderTotalItemPickedWeight.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderTotalItemPickedWeight.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderTotalItemPickedWeight.ExtendedProperties.Add("Description", "Order Total Item Picked Weight")
            Me.columnOrderTotalItemPickedWeight.ExtendedProperties.Add("Length", "5")
            Me.columnOrderTotalItemPickedWeight.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderTotalItemPickedWeight.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderTotalItemPickedWeight.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderTotalItemPickedWeight.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderTotalItemPickedWeight.ExtendedProperties.Add("Deklarit.InternalName", "OrderTotalItemPickedWeight")
            Me.Columns.Add(Me.columnOrderTotalItemPickedWeight)



            Me.PrimaryKey = New Global.System.Data.DataColumn() {Me.columnOrderID}
            Me.ExtendedProperties.Add("ParentLvl", "")
            Me.ExtendedProperties.Add("LevelName", "Orders")
            Me.ExtendedProperties.Add("Description", "Orders")
            Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")
        End Sub

#End Region

    End Class


End Class
