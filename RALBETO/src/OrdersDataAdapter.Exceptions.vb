Option Strict On
Option Explicit On
Option Infer Off

Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Runtime.Serialization

Partial Public Class OrdersDataAdapter
	Inherits MarshalByRefObject
	Implements IDataAdapter, IOrdersDataAdapter

	''' <summary>
	''' Handlers receive the sending object and an OrdersEventArgs for the order update being
	''' reported. Any method with this signature can be attached.
	''' </summary>
	Public Delegate Sub OrdersUpdateEventHandler(ByVal sender As Object, ByVal e As OrdersEventArgs)
	''' <summary>
	''' Has the same shape as the orders handler but carries OrdersDetailsEventArgs, so detail
	''' updates are reported apart from order updates.
	''' </summary>
	Public Delegate Sub OrdersDetailsUpdateEventHandler(ByVal sender As Object, ByVal e As OrdersDetailsEventArgs)

#Region " Class Member Declarations "
#Region "Exception classes"
	''' <summary>
	''' Marked serializable so the exception can be serialized, for example when it is thrown across
	''' a remoting boundary. This matters because the adapter inherits MarshalByRefObject.
	''' </summary>
	<Serializable()> _
	Public Class ForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		''' <summary>
		''' Every constructor here only forwards to the matching Deklarit base constructor, so a
		''' catch of Deklarit.ForeignKeyNotFoundException also catches this type.
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		''' <summary>
		''' Keeps the underlying failure reachable through InnerException.
		''' </summary>
		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		''' <summary>
		''' The serializer calls this to rebuild the exception from stored data. It is protected, so
		''' only deserialization and subclasses use it.
		''' </summary>
		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class

	''' <summary>
	''' Derives from Deklarit.InvalidDeleteException, so one handler for that base type covers this
	''' class and the DeliveryDetails variant below.
	''' </summary>
	<Serializable()> _
	Public Class CreditsInvalidDeleteException
		Inherits Deklarit.InvalidDeleteException

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class

	<Serializable()> _
	Public Class DeliveryDetailsInvalidDeleteException
		Inherits Deklarit.InvalidDeleteException

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class

	''' <summary>
	''' A separate type, so callers can catch it apart from ForeignKeyNotFoundException above while
	''' still handling both through the shared Deklarit base.
	''' </summary>
	<Serializable()> _
	Public Class EmployeeForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class

	Partial Public Class CreditReasonForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		''' <summary>
		''' Has the same four forwarding constructors as the other exception classes and adds no
		''' state of its own.
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class

	''' <summary>
	''' Derives from Deklarit.DataLockedException, so generic lock handling still applies to orders.
	''' </summary>
	<Serializable()> _
	Public Class OrdersDataLockedException
		Inherits Deklarit.DataLockedException

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class

	''' <summary>
	''' Derives from Deklarit.DataChangedException, so callers can tell changed-data conflicts apart
	''' from the lock failure above.
	''' </summary>
	<Serializable()> _
	Public Class OrdersDataChangedException
		Inherits Deklarit.DataChangedException

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class

#End Region

#End Region

End Class
