Option Strict On
Option Explicit On

''' <summary>
''' The parts of the Product adapter that its other parts call but none defines: the handler types
''' of its update events, the exceptions its checks throw (the others are in ProductDataAdapter.14.vb)
''' and the message constructor of ProductLocationForeignKeyNotFoundException.
''' </summary>
Partial Public Class ProductDataAdapter

	''' <summary>
	''' Handlers of ProductUpdating and ProductUpdated get the product row being saved and its statement.
	''' </summary>
	Public Delegate Sub ProductUpdateEventHandler(ByVal sender As Object, ByVal e As ProductEventArgs)

	''' <summary>
	''' Handlers of ProductExceptionUpdating and ProductExceptionUpdated get the exception row being saved.
	''' </summary>
	Public Delegate Sub ProductExceptionUpdateEventHandler(ByVal sender As Object, ByVal e As ProductExceptionEventArgs)

	Partial Public Class ProductLocationForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	''' <summary>
	''' Thrown when the product to be saved is locked by another user.
	''' </summary>
	Public Class ProductDataLockedException
		Inherits Deklarit.DataLockedException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	''' <summary>
	''' Thrown when the product was changed by another user since it was read.
	''' </summary>
	Public Class ProductDataChangedException
		Inherits Deklarit.DataChangedException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	''' <summary>
	''' Thrown when a saved product names a ProductArea, ProductGroup, Specie, UnitOfMeasure or Cypher
	''' that does not exist; the plain one when the store reports a broken reference it cannot name.
	''' </summary>
	Public Class ProductAreaForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	Public Class ProductGroupForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	Public Class SpecieForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	Public Class UnitOfMeasureForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	Public Class CypherForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	Public Class ForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	''' <summary>
	''' Thrown when a product to be deleted still has CreditsLines, OrderTemplatesDetails,
	''' SpecialsProducts or OrdersDetails rows pointing at it.
	''' </summary>
	Public Class CreditsLinesInvalidDeleteException
		Inherits Deklarit.InvalidDeleteException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	Public Class OrderTemplatesDetailsInvalidDeleteException
		Inherits Deklarit.InvalidDeleteException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	Public Class SpecialsProductsInvalidDeleteException
		Inherits Deklarit.InvalidDeleteException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

	Public Class OrdersDetailsInvalidDeleteException
		Inherits Deklarit.InvalidDeleteException

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
	End Class

End Class
