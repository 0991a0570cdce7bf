' Stand-in for the Deklarit runtime's exceptions (the runtime is served by no registry): the base every
' adapter exception reaches its caller through, and the six bases the project's exceptions inherit.
Imports System.Runtime.Serialization

Namespace Deklarit

    ''' <summary>
    ''' Holds Deklarit.Exception. A type in a module is promoted to the namespace (so Deklarit.Exception names it)
    ''' but ranks after the types of imported namespaces, so files importing both System and Deklarit keep
    ''' System.Exception for a bare Exception.
    ''' </summary>
    Public Module ExceptionBase

    ''' <summary>Base of every exception the data layer throws; the grids catch this type.</summary>
    <Serializable()> Public Class Exception
        Inherits System.Exception
        Public Sub New()
        End Sub
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
        Public Sub New(message As String, inner As System.Exception)
            MyBase.New(message, inner)
        End Sub
        Protected Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    End Module

    ''' <summary>A record looked up by key does not exist.</summary>
    <Serializable()> Public Class DataNotFoundException
        Inherits Deklarit.Exception
        Public Sub New()
        End Sub
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
        Public Sub New(message As String, inner As System.Exception)
            MyBase.New(message, inner)
        End Sub
        Protected Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>A row refers to a record that does not exist.</summary>
    <Serializable()> Public Class ForeignKeyNotFoundException
        Inherits Deklarit.Exception
        Public Sub New()
        End Sub
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
        Public Sub New(message As String, inner As System.Exception)
            MyBase.New(message, inner)
        End Sub
        Protected Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>A record is locked by someone else.</summary>
    <Serializable()> Public Class DataLockedException
        Inherits Deklarit.Exception
        Public Sub New()
        End Sub
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
        Public Sub New(message As String, inner As System.Exception)
            MyBase.New(message, inner)
        End Sub
        Protected Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>A record was changed by someone else since it was read.</summary>
    <Serializable()> Public Class DataChangedException
        Inherits Deklarit.Exception
        Public Sub New()
        End Sub
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
        Public Sub New(message As String, inner As System.Exception)
            MyBase.New(message, inner)
        End Sub
        Protected Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>A record cannot be deleted because other records refer to it.</summary>
    <Serializable()> Public Class InvalidDeleteException
        Inherits Deklarit.Exception
        Public Sub New()
        End Sub
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
        Public Sub New(message As String, inner As System.Exception)
            MyBase.New(message, inner)
        End Sub
        Protected Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>A record with the same key already exists.</summary>
    <Serializable()> Public Class DuplicateKeyException
        Inherits Deklarit.Exception
        Public Sub New()
        End Sub
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
        Public Sub New(message As String, inner As System.Exception)
            MyBase.New(message, inner)
        End Sub
        Protected Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

End Namespace
