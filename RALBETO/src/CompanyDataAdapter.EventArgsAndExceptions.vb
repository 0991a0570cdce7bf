Option Strict Off
Option Explicit On

Imports Deklarit

Partial Public Class CompanyDataAdapter
	Inherits MarshalByRefObject
	Implements System.Data.IDataAdapter, ICompanyDataAdapter
    
    ''' <summary>
    ''' This is the payload for CompanyUpdateEventHandler. It pairs the CompanyRow being handled
    ''' with the ADO.NET StatementType for the operation, so one handler signature serves insert,
    ''' update, delete and other statement kinds.
    ''' </summary>
    Public Class CompanyEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' These fields are Public, so the read-only StatementType property does not stop a handler
        ''' from changing the statement type through _statementType directly.
        ''' </summary>
        Public _statementType As StatementType
        Public _dataRow As CompanyDataSet.CompanyRow

        ''' <summary>
        ''' This stores the row reference itself, not a copy, so any column a handler changes
        ''' through Row is changed on the caller's row.
        ''' </summary>
        Public Sub New(ByVal row As CompanyDataSet.CompanyRow, ByVal statementType As StatementType)
            _dataRow = row
            _statementType = statementType
        End Sub

        ''' <summary>
        ''' Returns whatever _statementType holds now, which is the constructor's value unless code
        ''' has written the public field since.
        ''' </summary>
        Public ReadOnly Property StatementType() As StatementType
            Get
                Return _statementType               
            End Get
        End Property

        ''' <summary>
        ''' Because Row has a setter, a handler can swap in a different CompanyRow. Anything that
        ''' reads Row after the event then sees the replacement, not the row passed to the
        ''' constructor.
        ''' </summary>
        Public Property Row() As CompanyDataSet.CompanyRow
            Get
                Return _dataRow
            End Get
            Set(ByVal Value As CompanyDataSet.CompanyRow)
                _dataRow = Value
            End Set
        End Property
    End Class

    '** System Exception Handlers **
    <Serializable()> _
   Public Class CompanyNotFoundException
        Inherits DataNotFoundException
        ''' <summary>
        ''' Every exception type below repeats the same four constructors: none, message, message
        ''' with inner exception, and the protected serialization one. This type derives from
        ''' DataNotFoundException, so a catch for that base type also takes it.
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

        ''' <summary>
        ''' Together with the Serializable attribute, this constructor lets the runtime rebuild the
        ''' exception from SerializationInfo. That is needed when an exception crosses a remoting
        ''' boundary, which this MarshalByRefObject adapter can be called across.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' The four foreign key exception types differ only in name. All derive from
    ''' Deklarit.ForeignKeyNotFoundException, so a caller can catch the base type, or tell from the
    ''' concrete type whether Suburb, State, CompanyType or Group is concerned.
    ''' </summary>
    <Serializable()> _
  Public Class SuburbForeignKeyNotFoundException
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

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' This has the same shape as SuburbForeignKeyNotFoundException; the concrete type is all that
    ''' distinguishes it.
    ''' </summary>
    <Serializable()> _
  Public Class StateForeignKeyNotFoundException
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

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' This type has the same constructors and base as the other foreign key exceptions; only its
    ''' name sets it apart.
    ''' </summary>
    <Serializable()> _
  Public Class CompanyTypeForeignKeyNotFoundException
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

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' This type has the same pattern as the three before it, again under
    ''' Deklarit.ForeignKeyNotFoundException.
    ''' </summary>
    <Serializable()> _
  Public Class GroupForeignKeyNotFoundException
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

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' Its base, DataLockedException, is separate from the DataChangedException base of the next
    ''' type. A handler can therefore react to a locked record and a changed record differently by
    ''' the type it catches.
    ''' </summary>
    <Serializable()> _
 Public Class CompanyDataLockedException
        Inherits DataLockedException
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' This derives from DataChangedException rather than DataLockedException, so catching one base
    ''' never catches the other.
    ''' </summary>
    <Serializable()> _
 Public Class CompanyDataChangedException
        Inherits DataChangedException
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' All five delete exception types share InvalidDeleteException as their base. The concrete
    ''' type names which kind of referencing record blocks the removal: OrderTemplates,
    ''' CompanyContact, Orders, ProductException or SpecialsCompany.
    ''' </summary>
    <Serializable()> _
Public Class OrderTemplatesInvalidDeleteException
        Inherits InvalidDeleteException
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' This type has the same constructors as the other InvalidDeleteException types; only the name
    ''' differs.
    ''' </summary>
    <Serializable()> _
Public Class CompanyContactInvalidDeleteException
        Inherits InvalidDeleteException
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    <Serializable()> _
 Public Class OrdersInvalidDeleteException
        Inherits InvalidDeleteException
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' The name ProductExceptionInvalidDeleteException is used as it stands. It is an
    ''' InvalidDeleteException like the others, not a separate exception family.
    ''' </summary>
    <Serializable()> _
    Public Class ProductExceptionInvalidDeleteException
        Inherits InvalidDeleteException
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    <Serializable()> _
  Public Class SpecialsCompanyInvalidDeleteException
        Inherits InvalidDeleteException
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

                         
''' <summary>
''' Initialize brings the adapter to a known starting state. It resets the counters and flags,
''' clears every original-value field, and only then looks for a transaction to join. It must run
''' before any of this state is relied on.
''' </summary>
Private Sub Initialize()
        resourceManager = Utils.ResourceManager.Instance
		RcdFound18 = 0
		_Gxremove = false
		' Each field gets a distinct New Object rather than Nothing. Object.Equals on a plain
		' Object instance is reference equality, so no column value can equal one of these until a
		' real original is stored.
		m__CompanyTruckRunNoOriginal = New Object
		m__CompanyDeliveryPriorityOriginal = New Object
		m__CompanyTerminalNoOriginal = New Object
		m__CompanyPricingLevelOriginal = New Object
		m__CompanyInactiveOriginal = New Object
		m__CompanyCreditDaysOriginal = New Object
		m__CompanyEntityOriginal = New Object
		m__CompanyAddressOriginal = New Object
		m__CompanyPostalAddressOriginal = New Object
		m__CompanyWebsiteOriginal = New Object
		m__CompanyTelOriginal = New Object
		m__CompanyFaxOriginal = New Object
		m__CompanyEmailAddressOriginal = New Object
		m__CompanyCodeOriginal = New Object
		m__CompanyReferenceCodeOriginal = New Object
		m__CompanyNoteOriginal = New Object
		m__CompanyOrderNoteOriginal = New Object
		m__CompanySalesNoteOriginal = New Object
		m__CompanyStandingOrderNoOriginal = New Object
		m__CompanyCustomText1Original = New Object
		m__CompanyCustomText2Original = New Object
		m__CompanyCustomText3Original = New Object
		m__CompanyCustomText4Original = New Object
		m__CompanyCustomText5Original = New Object
		m__CompanyRebateOriginal = New Object
		m__CompanyDiscountOriginal = New Object
		m__CompanyStatusOriginal = New Object
		m__HooksOnLoanOriginal = New Object
		m__CompanyRequiresOrderNoOriginal = New Object
		m__CompanyNameOriginal = New Object
		m__CompanyPostcodeOriginal = New Object
		m__CompanyContactOriginal = New Object
		m__CompanyEditDateOriginal = New Object
		m__CompanyStandingOrderNoDateOriginal = New Object
		m__SuburbIDOriginal = New Object
		m__CompanyTypeIDOriginal = New Object
		m__GroupIDOriginal = New Object
		m__StateIDOriginal = New Object
		' Like _Gxremove above, _Condition starts False on every Initialize, so no flag value
		' survives from earlier use of the adapter.
		_Condition = False
		scmdbuf = ""
		' A Transaction that is already set is kept, so one assigned before Initialize runs is not
		' replaced by the thread's ambient transaction.
		If Transaction Is Nothing Then
            ' GetNamedDataSlot creates the slot if it does not exist, and GetData returns Nothing
            ' for an unset slot, so with no stored transaction, Transaction stays Nothing. The
            ' slot is per thread, so only a transaction stored on the calling thread is joined.
            ' CType throws InvalidCastException if the slot holds something that is not an
            ' IDbTransaction.
            Transaction = CType(Threading.Thread.GetData(Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If
	End Sub

    ''' <summary>
    ''' This is the signature for the adapter's update events: the sender plus a CompanyEventArgs
    ''' whose Row and StatementType a handler may read or change.
    ''' </summary>
    Public Delegate Sub CompanyUpdateEventHandler(ByVal sender As Object, ByVal e As CompanyDataAdapter.CompanyEventArgs)
End Class
