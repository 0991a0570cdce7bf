''' <summary>
''' The Company rows that DeliveryPriorityDetailsDataAdapter fills: the active companies with
''' their suburb, state, company type, truck run and delivery priority.
''' </summary>
Public Class DeliveryPriorityDetailsDataSet
    Inherits ReportDataSet(Of DeliveryPriorityDetailsDataSet.CompanyDataTable)

    Public Sub New()
        MyBase.New("CompanyID CompanyCode CompanyName CompanyAddress SuburbID SuburbName SuburbPostcode StateID StateName CompanyTypeDesc CompanyTruckRunNo CompanyDeliveryPriority CompanyCreditDays CompanyInactive")
    End Sub

    Public ReadOnly Property Company() As CompanyDataTable
        Get
            Return Table
        End Get
    End Property

    Public Class CompanyDataTable
        Inherits ReportDataTable(Of CompanyRow)

        Public Sub New()
            MyBase.New("Company")
        End Sub

        ''' <summary>
        ''' A detached row with every column DBNull; it joins the table through AddCompanyRow.
        ''' </summary>
        Public Function NewCompanyRow() As CompanyRow
            Return CType(NewRow(), CompanyRow)
        End Function

        Public Sub AddCompanyRow(ByVal row As CompanyRow)
            Rows.Add(row)
        End Sub
    End Class

    ''' <summary>
    ''' The adapter sets every column by name.
    ''' </summary>
    Public Class CompanyRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

End Class
