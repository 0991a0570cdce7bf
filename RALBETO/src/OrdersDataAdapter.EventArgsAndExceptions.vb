Option Strict On
Option Explicit On

''' <summary>
''' The parts of the Orders adapter that its other parts call but none defines: Initialize, the
''' event arguments of the update events, and the exceptions the checks throw (the others are in
''' OrdersDataAdapter.10.vb).
''' </summary>
Partial Public Class OrdersDataAdapter

	''' <summary>
	''' Brings the adapter to a known starting state before each call, as the other adapters do: the
	''' messages, the found counters and remove flags, a fresh object in every original-value field
	''' (equal to no column value until a real original is stored), and the transaction stored on
	''' this thread when none was set.
	''' </summary>
	Private Sub Initialize()
		resourceManager = Deklarit.Utils.ResourceManager.Instance
		RcdFound14 = 0
		RcdFound22 = 0
		_Gxremove = False
		_Gxremove89 = False
		m__OrderItemWeightOriginal = New Object
		m__InPickingListOriginal = New Object
		m__OrderItemWeightBasedOriginal = New Object
		m__OrderItemTypeOriginal = New Object
		m__ItemUnitPriceOriginal = New Object
		m__ItemQuantityOriginal = New Object
		m__OrderItemQuantityOriginal = New Object
		m__ProductPickOriginal = New Object
		m__PriceChangeReasonOriginal = New Object
		m__OrderItemNoteOriginal = New Object
		m__OrderDetailsIDOriginal = New Object
		m__OrderItemPickInfoOriginal = New Object
		m__OrderItemStatusCodeOriginal = New Object
		m__OrderItemReadyOriginal = New Object
		m__OrderDiscountOriginal = New Object
		m__OrderNoteOriginal = New Object
		m__OrderDeliveryOriginal = New Object
		m__OrderExportedOriginal = New Object
		m__OrderReadyOriginal = New Object
		m__OrderPrintedOriginal = New Object
		m__OrderSlipOriginal = New Object
		m__OrderLockedOriginal = New Object
		m__OrderHalfPackagedOriginal = New Object
		m__OrderPackagedOriginal = New Object
		m__OrderPickupOriginal = New Object
		m__CreditInvoiceNumOriginal = New Object
		m__CreditNoteOriginal = New Object
		m__OrderNoOriginal = New Object
		m__OrderedDateOriginal = New Object
		m__OrderInstructionsOriginal = New Object
		m__OrderCartonCountOriginal = New Object
		m__OrderHookCountOriginal = New Object
		m__OrderCheckoutDateOriginal = New Object
		m__OrderAccountIDOriginal = New Object
		m__OrderInactiveOriginal = New Object
		m__OrderLockDateTimeOriginal = New Object
		m__EmployeeIDOriginal = New Object
		m__SalesRepIDOriginal = New Object
		m__CompanyIDOriginal = New Object
		m__OrdersLocationIDOriginal = New Object
		m__CreditReasonIDOriginal = New Object
		m__FreightCompanyIDOriginal = New Object
		_Condition = False
		scmdbuf = ""
		If Transaction Is Nothing Then
			Transaction = CType(Threading.Thread.GetData(Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
		End If
	End Sub

	''' <summary>
	''' Passed to the OrdersUpdating and OrdersUpdated handlers: the OrdersRow being saved and the statement
	''' (insert, update or delete) run for it.
	''' </summary>
	Public Class OrdersEventArgs
		Inherits EventArgs

		Private _statementType As StatementType
		Private _dataRow As OrdersDataSet.OrdersRow

		Public Sub New(ByVal row As OrdersDataSet.OrdersRow, ByVal statementType As StatementType)
			_dataRow = row
			_statementType = statementType
		End Sub

		Public ReadOnly Property StatementType() As StatementType
			Get
				Return _statementType
			End Get
		End Property

		Public ReadOnly Property Row() As OrdersDataSet.OrdersRow
			Get
				Return _dataRow
			End Get
		End Property
	End Class

	''' <summary>
	''' Passed to the OrdersDetailsUpdating and OrdersDetailsUpdated handlers: the OrdersDetailsRow being saved and the statement
	''' (insert, update or delete) run for it.
	''' </summary>
	Public Class OrdersDetailsEventArgs
		Inherits EventArgs

		Private _statementType As StatementType
		Private _dataRow As OrdersDataSet.OrdersDetailsRow

		Public Sub New(ByVal row As OrdersDataSet.OrdersDetailsRow, ByVal statementType As StatementType)
			_dataRow = row
			_statementType = statementType
		End Sub

		Public ReadOnly Property StatementType() As StatementType
			Get
				Return _statementType
			End Get
		End Property

		Public ReadOnly Property Row() As OrdersDataSet.OrdersDetailsRow
			Get
				Return _dataRow
			End Get
		End Property
	End Class

	''' <summary>
	''' Thrown by Fill(dataSet, orderID) when no order has that key.
	''' </summary>
	Public Class OrdersNotFoundException
		Inherits Deklarit.DataNotFoundException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	''' <summary>
	''' Thrown when a saved order or order line names a Company, FreightCompany, OrdersLocation,
	''' Product, ProductType, ProductPackaging or CompanyType that does not exist.
	''' </summary>
	Public Class CompanyForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	Public Class FreightCompanyForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	Public Class OrdersLocationForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	Public Class ProductForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	Public Class ProductTypeForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	Public Class ProductPackagingForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	Public Class CompanyTypeForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	''' <summary>
	''' Thrown when the order line to be saved is locked by another user.
	''' </summary>
	Public Class OrdersDetailsDataLockedException
		Inherits Deklarit.DataLockedException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	''' <summary>
	''' Thrown when the order line was changed by another user since it was read.
	''' </summary>
	Public Class OrdersDetailsDataChangedException
		Inherits Deklarit.DataChangedException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	''' <summary>
	''' Thrown when a new order line duplicates the key of a stored one.
	''' </summary>
	Public Class OrdersDetailsDuplicateKeyException
		Inherits Deklarit.DuplicateKeyException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

End Class
