Option Strict Off
Option Explicit On


''' <summary>
''' Builds a SQL Server query over orders joined to employee, company, freight company and location
''' rows, runs it, and hands the open data reader to the caller. Open must be called first: it
''' resets the query buffers, creates a new data store and connection, and assembles the WHERE
''' clause from its arguments. The caller reads the returned reader, then calls Close or Dispose,
''' which closes the reader, then the connection, then disposes the data store.
''' </summary>
Public Class OrderViewDataReader
Implements System.IDisposable
		  
		Private scmdbuf As String
		Private GXt_char3 As String
		Private GXt_char4 As String
		Private sWhereString As String
		
		Private m_Disposed As Boolean
		
		Private dsDefault As Deklarit.Data.DataStore
		Private connDefault As Deklarit.Data.ReadWriteConnection
		Private cmOrdersSelect3 As Deklarit.Data.ReadWriteCommand
		Private OrdersSelect3 As System.Data.IDataReader
		
		
		
		
		
		Private Sub init_reader()
			If dsDefault IsNot Nothing Then Call Dispose()
			Call Initialize()
			' Each call to Open builds a new data store from the configured connection string, and
			' Cleanup disposes it.
			dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler(), RALBETO.Configuration.ConnectionString)
			m_Disposed = False
		End Sub
		
		''' <summary>
		''' Empty strings, zeros and False flags add no condition, so only the company name and
		''' checkout date range are always filtered. Every set flag narrows the result further with
		''' AND.
		''' </summary>
		Public Function Open(ByVal lngOrderID As Integer, ByVal strOrderNo As String, ByVal strCompanyName As String, ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date, ByVal blnUnpackaged As Boolean, ByVal blnHalfPackaged As Boolean, ByVal blnPackaged As Boolean, ByVal blnOrderInactive As Boolean, ByVal blnExported As Boolean, ByVal blnReady As Boolean, ByVal intTruckRun As Short, ByVal strInvoiceNo As String, ByVal intOrderLocation As Integer) As System.Data.IDataReader
			Call init_reader()
			connDefault = dsDefault.GetReadWriteConnection
			scmdbuf = "SELECT T1.[OrderID], T2.[EmployeeFirstName], T2.[EmployeeLastName], T3.[CompanyName], T3.[CompanyTel], T1.[OrderNo], T1.[OrderDiscount], T1.[OrderedDate], T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderCheckoutDate], T3.[CompanyTruckRunNo], T4.[FreightCompanyDescription], T5.[OrdersLocationDescription], T1.[OrderInactive], T1.[OrderReady], T1.[OrderExported], T1.[OrderPrinted], T1.[OrderAccountID], T1.[EmployeeID], T1.[CompanyID], T1.[FreightCompanyID], T1.[OrdersLocationID] FROM (((([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T4 ON T4.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T5 ON T5.[OrdersLocationID] = T1.[OrdersLocationID])"
			' Quotes are doubled and trailing blanks trimmed, then the name is padded with % to 50
			' characters to make a prefix match: "Acme" becomes Acme followed by 46 % signs. An
			' empty name matches any company name. Orders with no matching company row have a null
			' name, which never satisfies LIKE, so they drop out.
			scmdbuf = scmdbuf & " WHERE (T3.[CompanyName] like '" & Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(Deklarit.Utils.StringUtil.StringReplace(strCompanyName, "'", "''")), 50, "%") & "')"
			' A date not later than 1 January 1753, the smallest SQL Server datetime, is replaced
			' by that date. Later dates are written as text and converted with style 120.
			scmdbuf = scmdbuf & " and (T1.[OrderCheckoutDate] >= " & CStr(IIf((dteStartCheckoutDate > Deklarit.Utils.DateTimeUtil.YMDToD(1753, 1, 1)), "convert( DATETIME,'" & Deklarit.Utils.DateTimeUtil.TToC(dteStartCheckoutDate, 10, 8, 0, 0) & "',120)", "convert( DATETIME, '17530101', 112 )")) & " and T1.[OrderCheckoutDate] <= " & CStr(IIf((dteEndCheckoutDate > Deklarit.Utils.DateTimeUtil.YMDToD(1753, 1, 1)), "convert( DATETIME,'" & Deklarit.Utils.DateTimeUtil.TToC(dteEndCheckoutDate, 10, 8, 0, 0) & "',120)", "convert( DATETIME, '17530101', 112 )")) & ")"
			
			sWhereString = ""
			
			
			If Not (strOrderNo.Length = 0) Then
				' Same prefix match as the company name, but padded to 24 characters.
				sWhereString = sWhereString & " and (T1.[OrderNo] like '" & Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(Deklarit.Utils.StringUtil.StringReplace(strOrderNo, "'", "''")), 24, "%") & "')"
			End If
			
			If Not (strInvoiceNo.Length = 0) Then
				sWhereString = sWhereString & " and (T1.[OrderAccountID] like '" & Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(Deklarit.Utils.StringUtil.StringReplace(strInvoiceNo, "'", "''")), 50, "%") & "')"
			End If
			
			If (blnUnpackaged) Then
				' Setting this together with the packaged or half-packaged flag asks for
				' contradictory values, so no rows come back.
				sWhereString = sWhereString & " and (T1.[OrderPackaged] = 0 and T1.[OrderHalfPackaged] = 0)"
			End If
			
			If (blnHalfPackaged) Then
				sWhereString = sWhereString & " and (T1.[OrderHalfPackaged] = 1)"
			End If
			
			If (blnPackaged) Then
				sWhereString = sWhereString & " and (T1.[OrderPackaged] = 1)"
			End If
			
			If (blnOrderInactive) Then
				sWhereString = sWhereString & " and (T1.[OrderInactive] = 1)"
			End If
			
			If (blnExported) Then
				sWhereString = sWhereString & " and (T1.[OrderExported] = 1)"
			End If
			
			If (blnReady) Then
				sWhereString = sWhereString & " and (T1.[OrderReady] = 1)"
			End If
			
			' Zero means no truck run filter, and zero means the same for the location and order
			' ID checks below.
			If Not (intTruckRun = 0) Then
				sWhereString = sWhereString & " and (T3.[CompanyTruckRunNo] = " & Deklarit.Utils.StringUtil.Str(intTruckRun, 2, 0) & ")"
			End If
			
			
			If Not (intOrderLocation = 0) Then
				sWhereString = sWhereString & " and (T1.[OrdersLocationID] = " & Deklarit.Utils.StringUtil.Str(intOrderLocation, 5, 0) & ")"
			End If
			
			If Not (lngOrderID = 0) Then
				sWhereString = sWhereString & " and (T1.[OrderID] = " & lngOrderID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
			End If
			
			scmdbuf = scmdbuf & sWhereString
			scmdbuf = scmdbuf & ""
			cmOrdersSelect3 = connDefault.GetCommand(scmdbuf, False)
			cmOrdersSelect3.ErrorMask = Deklarit.Data.ErrorMask.SuppressExceptions
			' CloseConnection ties the connection to the reader, so closing the reader also closes
			' the connection.
			OrdersSelect3 = cmOrdersSelect3.ExecuteReader(System.Data.CommandBehavior.CloseConnection)
			Return OrdersSelect3
		End Function
		
		''' <summary>
		''' m_Disposed makes repeat calls do nothing. The nested Finally blocks still close the
		''' connection and dispose the data store if closing the reader throws.
		''' </summary>
		Public Sub Dispose() Implements System.IDisposable.Dispose
			If Not m_Disposed Then
				m_Disposed = True
				
				Try
					
					If OrdersSelect3 IsNot Nothing Then OrdersSelect3.Close()
				Finally
					Try
						If connDefault IsNot Nothing Then connDefault.Close()
					Finally
						Call Cleanup()
					End Try
				End Try
			End If
		End Sub
		
		Public Sub Close()
			Dispose()
		End Sub
		
		Protected Sub Cleanup()
			If dsDefault IsNot Nothing Then dsDefault.Dispose()
		End Sub
		
		Private Sub Initialize()
			m_Disposed = False
			
			
			
			
			
			scmdbuf = ""
			GXt_char3 = ""
			GXt_char4 = ""
			
			sWhereString = ""
		End Sub
	End Class
