Option Strict Off
Option Explicit On

Imports System
Imports System.Collections
Imports System.Data
Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Utils

Public Class ProductCompanyTypeViewDataReader
    Implements IDisposable
    ''' <summary>
    ''' Builds the default order, ascending by product description, and an initial order string;
    ''' Open rebuilds that string, so changes made to Order before Open still apply.
    ''' </summary>
    Public Sub New()
        Init_order_Product()
        orderstring = GetOrderString(Me.Order)
    End Sub
    ''' <summary>
    ''' Runs at the start of every Open: it clears per-call state, rebuilds the ORDER BY text from
    ''' the current Order list and creates a new DataStore, which Cleanup later disposes.
    ''' </summary>
    Private Sub init_reader()
        If Not dsDefault Is Nothing Then Dispose()
        Initialize()
        orderstring = GetOrderString(Me.Order)
        dsDefault = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
        m_Disposed = False
    End Sub

    ''' <summary>
    ''' The company type text is matched as a substring of CompanyTypeDesc, and only rows with
    ''' ProductInactive = 0 are returned.
    ''' </summary>
    Public Function Open(ByVal strCompanyType As String) As IDataReader
        init_reader()
        connDefault = dsDefault.GetReadWriteConnection
        ' The Filter text is placed directly ahead of the fixed conditions in the WHERE clause.
        ' When Filter was never set, filterString is Nothing, and VB's & operator treats Nothing
        ' as an empty string.
        cmProductSelect3 = connDefault.GetCommand("SELECT T1.[ProductID], T1.[ProductPLUCode], T1.[ProductEANBarcode], T1.[ProductDescription], T1.[CyhperType], T4.[CompanyTypeDesc], T2.[ProductType], T3.[ProductPackaging], T1.[ProductPrice], T1.[ProductWeightBased], T1.[ProductInactive], T1.[ProductTypeID], T1.[ProductPackagingID], T1.[CompanyTypeID]" & _
             " FROM ((([Product] T1" & _
             " INNER JOIN [ProductType] T2" & _
             " ON T2.[ProductTypeID] = T1.[ProductTypeID])" & _
             " INNER JOIN [ProductPackaging] T3" & _
             " ON T3.[ProductPackagingID] = T1.[ProductPackagingID])" & _
             " LEFT JOIN [CompanyType] T4" & _
             " ON T4.[CompanyTypeID] = T1.[CompanyTypeID])" & _
             " WHERE " & _
             Me.filterstring & _
             "  (T4.[CompanyTypeDesc] like '%' + @strCompanyType + '%') AND (T1.[ProductInactive] = 0)" & _
             Me.orderstring & _
             "  " _
             , False)
        ' Adds the parameter only when the command has none, so the command never holds a
        ' duplicate @strCompanyType.
        If Me.cmProductSelect3.IDbCommand.Parameters.Count = 0 Then
            Me.cmProductSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@strCompanyType", SqlDbType.VarChar, 50))
        End If
        ' Trailing spaces are trimmed and the text is padded with '%' to 50 characters, which
        ' matches the VarChar(50) parameter. For example, "Retail" (6 characters) becomes "Retail"
        ' followed by 44 '%' characters, and those act as LIKE wildcards.
        m_strCompanyTypePattern = StringUtil.PadRight(StringUtil.RTrim(strCompanyType), 50, "%")
        Me.cmProductSelect3.SetParameter(0, Me.m_strCompanyTypePattern)
        cmProductSelect3.ErrorMask = ErrorMask.ThrowException
        'Making the database call
        ProductSelect3 = cmProductSelect3.ExecuteReader(CommandBehavior.CloseConnection)
        Return ProductSelect3
    End Function

    Private m_Disposed As Boolean
    ''' <summary>
    ''' The nested Finally blocks make sure the connection close and Cleanup still run if closing
    ''' the reader throws. The flag makes later calls do nothing until init_reader clears it on the
    ''' next Open.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Me.m_Disposed Then
            m_Disposed = True
            Try
                If Not ProductSelect3 Is Nothing Then ProductSelect3.Close()
            Finally
                Try
                    If Not Me.connDefault Is Nothing Then Me.connDefault.Close()
                Finally
                    Cleanup()
                End Try
            End Try
        End If
    End Sub
    Public Sub Close()
        Dispose()
    End Sub


    '========================================================================================
    '              Attributes available for this    class
    '========================================================================================
    Enum Attribute
        ''' <summary>
        ''' Each member's position is the index into attributeNames, so members and array entries
        ''' must stay in the same order. For example, ProductPLUCode (0) maps to
        ''' T1.[ProductPLUCode].
        ''' </summary>
        ProductPLUCode
        ProductEANBarcode
        ProductDescription
        CyhperType

        CompanyTypeDesc

        ProductType

        ProductPackaging
        ProductPrice
        ProductWeightBased
        ProductInactive
    End Enum


    '========================================================================================
    '   All user   fields    result in instance variables of   this    class.                                  
    '========================================================================================
    Private filterCondition As String
    Private filterString As String
    Private   filterStringCond   As String
    Private m_strCompanyTypePattern As String
    Private   orderString   As String
    Private orderArray As ArrayList

    ''' <summary>
    ''' Holds one sort key. The column text is looked up from attributeNames when the key is
    ''' constructed.
    ''' </summary>
    Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
        End Sub
        ''' <summary>
        ''' When no direction is given, the key sorts ascending.
        ''' </summary>
        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
        End Sub
    End Class
    ''' <summary>
    ''' Joins the keys with ", " after a single " ORDER BY ". For example, description ascending
    ''' followed by price descending gives " ORDER BY  T1.[ProductDescription],  T1.[ProductPrice]
    ''' DESC". An empty list returns "", so the query then has no ORDER BY.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim retVal As String = ""
        Dim prefix As String = ""
        If   ListOrder.Count > 0 Then prefix = " ORDER BY "
        Dim orderAttr As OrderAttribute

        For Each orderAttr In ListOrder
            If orderAttr.OrderAttributeAscending Then
                retVal = retVal & prefix & " " & orderAttr.OrderAttributeString
            Else
                retVal = retVal & prefix & " " & orderAttr.OrderAttributeString & " DESC"
            End If
            prefix = ", "
        Next

        Return retVal
    End Function
    '========================================================================================        
    '          Property used for filtering the rows of the result set       
    '========================================================================================
    Public Property Filter() As String
        Get
            Return filterCondition
        End Get
        Set(ByVal Value As String)
            ' Keeps the raw condition for the getter and stores the SQL fragment that Open splices
            ' into the query.
            filterCondition = Value
            filterString = QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property

    '========================================================================================
    '    Methods for manipulating the order array of this     data  reader.            
    '========================================================================================
    Public Property Order() As ArrayList
        Get
            Return   Me.orderArray
        End Get
        Set(ByVal Value As ArrayList)
            ' Stores the list reference itself. Its contents are read when Open calls
            ' GetOrderString.
            Me.orderArray = Value
        End Set
    End Property

    Private Sub Init_order_Product()
        Order = New ArrayList
        Order.Add(New OrderAttribute(Attribute.ProductDescription, True))
    End Sub

    '========================================================================================
    '              Static Method for retreiving  the names of the attributes 
    '              defined in Generate Data Reader       
    '========================================================================================
    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        ' Returns the same column text that OrderAttribute uses, with the table alias, for example
        ' T2.[ProductType].
        Return attributeNames(attribute)
    End Function
    Private Shared attributeNames() As String = {"T1.[ProductPLUCode]", "T1.[ProductEANBarcode]", "T1.[ProductDescription]", "T1.[CyhperType]", "T4.[CompanyTypeDesc]", "T2.[ProductType]", "T3.[ProductPackaging]", "T1.[ProductPrice]", "T1.[ProductWeightBased]", "T1.[ProductInactive]"}
    '========================================================================================
    '    Cleanup when   this    class is disposed.
    '========================================================================================
    Protected Sub Cleanup()
        ' Releases the DataStore created by init_reader. It runs last in Dispose, after the reader
        ' and the connection are closed.
        If Not dsDefault Is Nothing Then dsDefault.Dispose()
    End Sub

    '========================================================================================
    '          Variables   used for   this    class.
    '========================================================================================
    Private dsDefault As   DataStore
    ''' <summary>
    ''' Obtained from dsDefault in Open and closed in Dispose.
    ''' </summary>
    Private connDefault As ReadWriteConnection
    Private cmProductSelect3 As   ReadWriteCommand
    ''' <summary>
    ''' This is the reader handed to the caller, and Dispose closes it.
    ''' </summary>
    Private ProductSelect3 As   IDataReader
    '========================================================================================
    '              Initialize variables  
    '========================================================================================
    Private Sub Initialize()
        ' Clearing the flag lets Dispose run again for each new Open.
        Me.m_Disposed = False
        m_strCompanyTypePattern = ""
    End Sub
End Class
