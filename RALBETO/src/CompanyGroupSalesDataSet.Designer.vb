Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml
Imports System.Xml.Schema

<Serializable()> _
Partial Public Class CompanyGroupSalesDataSet
    Inherits DataSet

    Private tableOrdersDetails As OrdersDetailsDataTable

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property OrdersDetails() As OrdersDetailsDataTable
        Get
            Return Me.tableOrdersDetails
        End Get
    End Property

    Public Sub New()
        MyBase.New()

        Me.InitClass()

    End Sub


    Protected Overrides Function GetSchemaSerializable() As XmlSchema
        Dim stream As New System.IO.MemoryStream

        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))

        stream.Position = 0
        Return XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        Me.Reset()

        Dim ds As New DataSet

        ds.ReadXml(reader)

        If ds.Tables("OrdersDetails") IsNot Nothing Then
            Me.Tables.Add(New OrdersDetailsDataTable(ds.Tables("OrdersDetails")))
        End If

        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        Me.EnforceConstraints = ds.EnforceConstraints
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        Me.InitVars()
    End Sub

    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New()

        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)

        If strSchema IsNot Nothing Then
            Dim ds As New DataSet
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))

            If ds.Tables("OrdersDetails") IsNot Nothing Then
                Me.Tables.Add(New OrdersDetailsDataTable(ds.Tables("OrdersDetails")))
            End If

            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.InitClass()
        End If

        Me.GetSerializationData(info, context)

    End Sub

    Private Sub InitClass()

        Me.DataSetName = "CompanyGroupSalesDataSet"
        Me.Namespace = "http://www.tempuri.org/CompanyGroupSales"

        'tables          
        Me.tableOrdersDetails = New OrdersDetailsDataTable()
        Me.Tables.Add(Me.tableOrdersDetails)


        Me.ExtendedProperties.Add("DataAdapterName", "CompanyGroupSalesDataAdapter")

        Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2108")

        Me.ExtendedProperties.Add("DataSetName", "CompanyGroupSalesDataSet")

        Me.ExtendedProperties.Add("DataAdapterInterfaceName", "ICompanyGroupSalesDataAdapter")

        Me.ExtendedProperties.Add("ObjectName", "CompanyGroupSales")

        Me.ExtendedProperties.Add("ObjectDescription", "CompanyGroupSales")

        Me.ExtendedProperties.Add("ObjectType", "DataProvider")

        Me.ExtendedProperties.Add("ObjectPath", "\DataProviders")

        Me.ExtendedProperties.Add("NameSpace", "RALBETO")

        Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")

        Me.ExtendedProperties.Add("CachePriority", "Medium")

    End Sub

    Public Overrides Function Clone() As DataSet
        Dim cln As CompanyGroupSalesDataSet = CType(MyBase.Clone(), CompanyGroupSalesDataSet)
        cln.InitVars()
        Return cln
    End Function

    Friend Sub InitVars()
        Me.tableOrdersDetails = CType(Me.Tables("OrdersDetails"), OrdersDetailsDataTable)
        If (Me.tableOrdersDetails IsNot Nothing) Then
            Me.tableOrdersDetails.InitVars()
        End If
    End Sub


    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function


    Private Function ShouldSerializeOrdersDetails() As Boolean
        Return False
    End Function

    Public Delegate Sub OrdersDetailsRowChangeEventHandler(ByVal sender As Object, ByVal e As OrdersDetailsRowChangeEvent)

End Class
