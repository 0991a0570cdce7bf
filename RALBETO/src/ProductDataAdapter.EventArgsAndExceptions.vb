Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Data.Common
Imports System.Runtime.Serialization
Imports Deklarit.Utils
Imports Deklarit
Imports Deklarit.Security

Partial Public Class ProductDataAdapter
	Inherits System.MarshalByRefObject
	Implements System.Data.IDataAdapter
	Implements IProductDataAdapter

	''' <summary>
	''' Runs once per product exception record found. Each pass copies the current record into the
	''' row, creates the next row, then advances the scan. The loop ends only when RcdFound31
	''' becomes 0 or an exception escapes, so it depends on ScanNextProductexception updating that
	''' counter. If RcdFound31 is already 0 on entry, no row is loaded.
	''' </summary>
	Private Sub LoadDataProductexception()
		Do While RcdFound31 <> 0
			' Loading must come before creating the new row and before advancing, so the record
			' under the scan is the one that gets copied.
			Me.LoadRowProductexception()
			Me.CreateNewRowProductexception()
			Me.ScanNextProductexception()
		Loop
		' Runs after any number of loops, including none. It is skipped only when an exception
		' leaves the loop.
		Me.ScanEndProductexception()
	End Sub
	''' <summary>
	''' rowProduct must already be set. A typed DataSet Add...Row adds the row to the table's Rows
	''' collection, which throws if the row already belongs to a table.
	''' </summary>
	Private Sub AddRowProduct()
		ProductSet.Product.AddProductRow(rowProduct)
	End Sub
	''' <summary>
	''' RaiseEvent does nothing when no handler is attached. Otherwise handlers run one after
	''' another on the calling thread, in the order they subscribed. An exception from a handler
	''' propagates out of this call.
	''' </summary>
	Private Sub OnProductExceptionUpdated(e As ProductExceptionEventArgs)
		RaiseEvent ProductExceptionUpdated(Me, e)
	End Sub

	''' <summary>
	''' Shares the handler type and args class with ProductExceptionUpdated, so one handler method
	''' can serve both events. It can tell them apart only by which event it was attached to.
	''' </summary>
	Private Sub OnProductExceptionUpdating(e As ProductExceptionEventArgs)
		RaiseEvent ProductExceptionUpdating(Me, e)
	End Sub

	''' <summary>
	''' As with the exception events, a handler that throws stops the remaining handlers and passes
	''' the exception to the caller of this method.
	''' </summary>
	Private Sub OnProductUpdated(e As ProductEventArgs)
		RaiseEvent ProductUpdated(Me, e)
	End Sub

	''' <summary>
	''' Uses the same ProductEventArgs type as ProductUpdated. A handler can therefore read the
	''' pending StatementType before the change and the same kind of data after it.
	''' </summary>
	Private Sub OnProductUpdating(e As ProductEventArgs)
		RaiseEvent ProductUpdating(Me, e)
	End Sub
	''' <summary>
	''' Carries one ProductExceptionRow and the pending statement type to handlers. The same
	''' instance goes to every handler of a RaiseEvent, so a change made by one handler is seen by
	''' the handlers after it.
	''' </summary>
	Public Class ProductExceptionEventArgs
		Inherits System.EventArgs
		''' <summary>
		''' Public, so code holding the args can overwrite the statement type even though the
		''' StatementType property is read-only.
		''' </summary>
		Public _statementType As System.Data.StatementType
		''' <summary>
		''' Public as well, and also reachable through the writable Row property.
		''' </summary>
		Public _dataRow As ProductDataSet.ProductExceptionRow

		''' <summary>
		''' Initializes a new instance of the ProductExceptionEventArgs class.
		''' </summary>
		Public Sub New(row As ProductDataSet.ProductExceptionRow, statementType As System.Data.StatementType)
			' Stored exactly as given, with no null check, so Row can be Nothing if the caller
			' passes Nothing.
			Me._dataRow = row
			Me._statementType = statementType
		End Sub

		''' <summary>
		''' Gets the statement type that is pending for the row being updated.
		''' </summary>
		Public ReadOnly Property StatementType() As System.Data.StatementType
			Get
				Return Me._statementType
			End Get
		End Property

		''' <summary>
		''' Gets or sets the ProductExceptionRow object that was involved in the update operation.
		''' </summary>
		Public Property Row() As ProductDataSet.ProductExceptionRow
			Get
				Return Me._dataRow
			End Get
			Set(Value As ProductDataSet.ProductExceptionRow)
				' Replacing the row here changes what later handlers and the raiser see through
				' this same args instance. The row inside the DataSet is not replaced.
				Me._dataRow = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' Mirrors ProductExceptionEventArgs for ProductRow, with the same public fields and the same
	''' shared-instance behaviour across handlers.
	''' </summary>
	Public Class ProductEventArgs
		Inherits System.EventArgs
		''' <summary>
		''' Public, so the value returned by StatementType can be changed from outside despite the
		''' read-only property.
		''' </summary>
		Public _statementType As System.Data.StatementType
		Public _dataRow As ProductDataSet.ProductRow

		''' <summary>
		''' Initializes a new instance of the ProductEventArgs class.
		''' </summary>
		Public Sub New(row As ProductDataSet.ProductRow, statementType As System.Data.StatementType)
			' No validation: Nothing and any StatementType value are accepted unchanged.
			Me._dataRow = row
			Me._statementType = statementType
		End Sub

		''' <summary>
		''' Gets the statement type that is pending for the row being updated.
		''' </summary>
		Public ReadOnly Property StatementType() As System.Data.StatementType
			Get
				Return Me._statementType
			End Get
		End Property

		''' <summary>
		''' Gets or sets the ProductRow object that was involved in the update operation.
		''' </summary>
		Public Property Row() As ProductDataSet.ProductRow
			Get
				Return Me._dataRow
			End Get
			Set(Value As ProductDataSet.ProductRow)
				' As with the exception args, a handler can swap the row, and any code that reads
				' e.Row afterwards sees the swapped row.
				Me._dataRow = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' Disposes dsDefault, so the adapter should not use dsDefault after this call.
	''' </summary>
	Protected Sub Cleanup()
		'clean up your resources here
		dsDefault.Dispose()
	End Sub

	''' <summary>
	''' Resets the adapter's working state: the resource manager, the record-found counters, the
	''' flags and one Original holder per column. It then takes an ambient transaction from the
	''' current thread if none has been set.
	''' </summary>
	Private Sub Initialize()

		' Init resource manager
		resourceManager = Deklarit.Utils.ResourceManager.Instance

		' Starts with no product record found.
		RcdFound1 = 0
		' Cleared so that no earlier state carries into the next operation.
		_Gxremove = false
		' Each exception-column holder starts as its own new Object. That instance is distinct
		' from every other value, including Nothing and DBNull.Value, until it is replaced.
		m__ExceptionPriceOriginal = new Object()
		m__ExceptionStartDateOriginal = new Object()
		m__ExceptionEndDateOriginal = new Object()
		m__ExceptionDateRequiredOriginal = new Object()
		m__ExceptionActiveOriginal = new Object()
		' Reset in the same way as _Gxremove.
		_Gxremove153 = false
		' With 0 here, the loop in LoadDataProductexception does not run until the counter is set
		' to a nonzero value.
		RcdFound31 = 0
		' Product-column holders follow the same pattern as the exception holders: one fresh,
		' distinct object per column.
		m__ProductTaxOriginal = new Object()
		m__ProductInactiveOriginal = new Object()
		m__ProductWeightBasedOriginal = new Object()
		m__ProductWeightOriginal = new Object()
		' Each of the thirty price levels has its own holder, so PriceLvl1 through PriceLvl30 are
		' tracked separately.
		m__PriceLvl1Original = new Object()
		m__PriceLvl2Original = new Object()
		m__PriceLvl3Original = new Object()
		m__PriceLvl4Original = new Object()
		m__PriceLvl5Original = new Object()
		m__PriceLvl6Original = new Object()
		m__PriceLvl7Original = new Object()
		m__PriceLvl8Original = new Object()
		m__PriceLvl9Original = new Object()
		m__PriceLvl10Original = new Object()
		m__PriceLvl11Original = new Object()
		m__PriceLvl12Original = new Object()
		m__PriceLvl13Original = new Object()
		m__PriceLvl14Original = new Object()
		m__PriceLvl15Original = new Object()
		m__PriceLvl16Original = new Object()
		m__PriceLvl17Original = new Object()
		m__PriceLvl18Original = new Object()
		m__PriceLvl19Original = new Object()
		m__PriceLvl20Original = new Object()
		m__PriceLvl21Original = new Object()
		m__PriceLvl22Original = new Object()
		m__PriceLvl23Original = new Object()
		m__PriceLvl24Original = new Object()
		m__PriceLvl25Original = new Object()
		m__PriceLvl26Original = new Object()
		m__PriceLvl27Original = new Object()
		m__PriceLvl28Original = new Object()
		m__PriceLvl29Original = new Object()
		m__PriceLvl30Original = new Object()
		' The code, description, text, quantity and linked-ID columns continue the same
		' one-holder-per-column pattern.
		m__ProductPLUCodeOriginal = new Object()
		m__ProductEANBarcodeOriginal = new Object()
		m__ProductAccountingCodeOriginal = new Object()
		m__ProductCustomerCodeOriginal = new Object()
		m__ProductDescriptionOriginal = new Object()
		m__ProductBrandNameOriginal = new Object()
		m__ProductTypeOrderOriginal = new Object()
		m__ProductCostOriginal = new Object()
		m__ProductPriceOriginal = new Object()
		m__ProductOrderWarnOriginal = new Object()
		m__ProductCustomText1Original = new Object()
		m__ProductCustomText2Original = new Object()
		m__ProductCustomText3Original = new Object()
		m__ProductCustomText4Original = new Object()
		m__ProductCustomText5Original = new Object()
		m__ProductReplacementCode1Original = new Object()
		m__ProductReplacementCode2Original = new Object()
		m__ProductCurrentQTYOriginal = new Object()
		m__ProductCurrentWeightOriginal = new Object()
		m__ProductTypeIDOriginal = new Object()
		m__ProductPackagingIDOriginal = new Object()
		m__CompanyTypeIDOriginal = new Object()
		m__CyhperTypeOriginal = new Object()
		m__ProductLocationIDOriginal = new Object()
		m__ProductAreaIDOriginal = new Object()
		m__SpecieCodeOriginal = new Object()
		m__ProductGroupIDOriginal = new Object()
		m__UnitOfMeasureIDOriginal = new Object()
		' Starts false, like the other flags reset above.
		_Condition = false
		scmdbuf = ""

		' A transaction that was assigned explicitly wins; the thread slot is read only when none
		' is present.
		If(Transaction Is Nothing) Then
			' GetNamedDataSlot creates the slot if it does not exist. GetData returns Nothing when
			' this thread stored nothing there, which leaves Transaction as Nothing. The slot is
			' per thread, so a transaction stored on another thread is not seen. DirectCast throws
			' InvalidCastException if the slot holds something that is not an IDbTransaction.
			Transaction = DirectCast(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), System.Data.IDbTransaction)
		End If

	End Sub


	''' <summary>
	''' Exception thrown when a ProductDataAdapter Find method fails to find a Product record.
	''' </summary>
	<Serializable> _
	Public Class ProductNotFoundException
		Inherits Deklarit.DataNotFoundException

		''' <summary>
		''' Initializes a new instance of the ProductNotFoundException class.
		''' </summary>
		Public Sub New()
			' The four constructors only forward to Deklarit.DataNotFoundException, so the message
			' and inner exception behave as the base class defines.
			MyBase.New()
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductNotFoundException class.
		''' </summary>
		Public Sub New(message As String)
			' The message is passed through unchanged.
			MyBase.New(message)
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductNotFoundException class.
		''' </summary>
		Public Sub New(message As String, inner As Exception)
			MyBase.New(message, inner)
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductNotFoundException class.
		''' </summary>
		Protected Sub New(info As SerializationInfo, context As StreamingContext)
			' The serialization constructor, together with the Serializable attribute, lets the
			' exception be deserialized, for example when it crosses a remoting boundary from this
			' MarshalByRefObject.
			MyBase.New(info, context)
		End Sub

	End Class


	''' <summary>
	''' Exception thrown when a foreign key violation occurs during find in CompanyDefault.
	''' </summary>
	<Serializable> _
	Public Class CompanyForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		''' <summary>
		''' Initializes a new instance of the CompanyForeignKeyNotFoundException class.
		''' </summary>
		Public Sub New()
			' Forwards to Deklarit.ForeignKeyNotFoundException, so a caller can catch the base
			' type to handle every missing linked record in one place.
			MyBase.New()
		End Sub

		''' <summary>
		''' Initializes a new instance of the CompanyForeignKeyNotFoundException class.
		''' </summary>
		Public Sub New(message As String)
			MyBase.New(message)
		End Sub

		''' <summary>
		''' Initializes a new instance of the CompanyForeignKeyNotFoundException class.
		''' </summary>
		Public Sub New(message As String, inner As Exception)
			MyBase.New(message, inner)
		End Sub

		''' <summary>
		''' Initializes a new instance of the CompanyForeignKeyNotFoundException class.
		''' </summary>
		Protected Sub New(info As SerializationInfo, context As StreamingContext)
			' Needed, with the Serializable attribute, for deserialization.
			MyBase.New(info, context)
		End Sub

	End Class

	''' <summary>
	''' Exception thrown when a ProductDataAdapter Update method encounters a deleted row in the database.
	''' </summary>
	<Serializable> _
	Public Class ProductExceptionDataLockedException
		Inherits Deklarit.DataLockedException

		''' <summary>
		''' Initializes a new instance of the ProductExceptionDataLockedException class.
		''' </summary>
		Public Sub New()
			' Derives from Deklarit.DataLockedException, so handlers written for the base type
			' also catch this one.
			MyBase.New()
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductExceptionDataLockedException class.
		''' </summary>
		Public Sub New(message As String)
			MyBase.New(message)
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductExceptionDataLockedException class.
		''' </summary>
		Public Sub New(message As String, inner As Exception)
			MyBase.New(message, inner)
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductExceptionDataLockedException class.
		''' </summary>
		Protected Sub New(info As SerializationInfo, context As StreamingContext)
			' Serialization constructor, forwarding info and context to the base class.
			MyBase.New(info, context)
		End Sub

	End Class

	''' <summary>
	''' Exception thrown when a ProductDataAdapter Update method encounters changed row data in the database.
	''' </summary>
	<Serializable> _
	Public Class ProductExceptionDataChangedException
		Inherits Deklarit.DataChangedException

		''' <summary>
		''' Initializes a new instance of the ProductExceptionDataChangedException class.
		''' </summary>
		Public Sub New()
			' Derives from Deklarit.DataChangedException and adds no members; only the type
			' distinguishes it.
			MyBase.New()
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductExceptionDataChangedException class.
		''' </summary>
		Public Sub New(message As String)
			MyBase.New(message)
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductExceptionDataChangedException class.
		''' </summary>
		Public Sub New(message As String, inner As Exception)
			' The inner exception is kept so the underlying cause reaches the caller.
			MyBase.New(message, inner)
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductExceptionDataChangedException class.
		''' </summary>
		Protected Sub New(info As SerializationInfo, context As StreamingContext)
			MyBase.New(info, context)
		End Sub

	End Class

	''' <summary>
	''' Exception thrown when a ProductDataAdapter Update or Add method violates a unique key constraint for the ProductException table.
	''' </summary>
	<Serializable> _
	Public Class ProductExceptionDuplicateKeyException
		Inherits Deklarit.DuplicateKeyException

		''' <summary>
		''' Initializes a new instance of the ProductExceptionDuplicateKeyException class.
		''' </summary>
		Public Sub New()
			' Derives from Deklarit.DuplicateKeyException. Catching the base type covers this and
			' any other duplicate-key types.
			MyBase.New()
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductExceptionDuplicateKeyException class.
		''' </summary>
		Public Sub New(message As String)
			MyBase.New(message)
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductExceptionDuplicateKeyException class.
		''' </summary>
		Public Sub New(message As String, inner As Exception)
			MyBase.New(message, inner)
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductExceptionDuplicateKeyException class.
		''' </summary>
		Protected Sub New(info As SerializationInfo, context As StreamingContext)
			' Serialization constructor, needed together with the Serializable attribute.
			MyBase.New(info, context)
		End Sub

	End Class


	''' <summary>
	''' Exception thrown when a foreign key violation occurs during find in CompanyTypeDefault.
	''' </summary>
	<Serializable> _
	Public Class CompanyTypeForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		''' <summary>
		''' Initializes a new instance of the CompanyTypeForeignKeyNotFoundException class.
		''' </summary>
		Public Sub New()
			' One of several foreign-key exception types that differ only in name. Catch the
			' specific type to know which linked record was missing.
			MyBase.New()
		End Sub

		''' <summary>
		''' Initializes a new instance of the CompanyTypeForeignKeyNotFoundException class.
		''' </summary>
		Public Sub New(message As String)
			MyBase.New(message)
		End Sub

		''' <summary>
		''' Initializes a new instance of the CompanyTypeForeignKeyNotFoundException class.
		''' </summary>
		Public Sub New(message As String, inner As Exception)
			MyBase.New(message, inner)
		End Sub

		''' <summary>
		''' Initializes a new instance of the CompanyTypeForeignKeyNotFoundException class.
		''' </summary>
		Protected Sub New(info As SerializationInfo, context As StreamingContext)
			' Serialization constructor forwarding to the base class.
			MyBase.New(info, context)
		End Sub

	End Class


	''' <summary>
	''' Exception thrown when a foreign key violation occurs during find in ProductTypeDefault.
	''' </summary>
	<Serializable> _
	Public Class ProductTypeForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		''' <summary>
		''' Initializes a new instance of the ProductTypeForeignKeyNotFoundException class.
		''' </summary>
		Public Sub New()
			' Same shape as the other foreign-key exceptions: it only forwards to its base class.
			MyBase.New()
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductTypeForeignKeyNotFoundException class.
		''' </summary>
		Public Sub New(message As String)
			MyBase.New(message)
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductTypeForeignKeyNotFoundException class.
		''' </summary>
		Public Sub New(message As String, inner As Exception)
			MyBase.New(message, inner)
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductTypeForeignKeyNotFoundException class.
		''' </summary>
		Protected Sub New(info As SerializationInfo, context As StreamingContext)
			' Serialization constructor forwarding to the base class.
			MyBase.New(info, context)
		End Sub

	End Class


	''' <summary>
	''' Exception thrown when a foreign key violation occurs during find in ProductPackagingDefault.
	''' </summary>
	<Serializable> _
	Public Class ProductPackagingForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		''' <summary>
		''' Initializes a new instance of the ProductPackagingForeignKeyNotFoundException class.
		''' </summary>
		Public Sub New()
			' Same shape as the other foreign-key exceptions; only the type name differs.
			MyBase.New()
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductPackagingForeignKeyNotFoundException class.
		''' </summary>
		Public Sub New(message As String)
			MyBase.New(message)
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductPackagingForeignKeyNotFoundException class.
		''' </summary>
		Public Sub New(message As String, inner As Exception)
			MyBase.New(message, inner)
		End Sub

		''' <summary>
		''' Initializes a new instance of the ProductPackagingForeignKeyNotFoundException class.
		''' </summary>
		Protected Sub New(info As SerializationInfo, context As StreamingContext)
			' Serialization constructor forwarding to the base class.
			MyBase.New(info, context)
		End Sub

	End Class


	''' <summary>
	''' Exception thrown when a foreign key violation occurs during find in ProductLocationDefault.
	''' </summary>
	<Serializable> _
	Partial Public Class ProductLocationForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		''' <summary>
		''' Initializes a new instance of the ProductLocationForeignKeyNotFoundException class.
		''' </summary>
		Public Sub New()
			' Passes no message, so the text comes from the base class's parameterless
			' constructor.
			MyBase.New()
		End Sub


	End Class

End Class
