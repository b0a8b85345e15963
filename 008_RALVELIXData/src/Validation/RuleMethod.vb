' Wraps a validation handler with its arguments and a priority, so rules can be stored as
' IRuleMethod, sorted and invoked the same way. The generic class binds a typed handler and casts
' the untyped target to T before calling it; the non-generic class passes the target straight
' through. Both build a display name once, from the RulePath resource format, the handler's method
' name and the arguments' ToString. Both compare by priority alone, which is what
' RulesList.GetList relies on when it sorts.
Namespace Validation

''' <summary>
''' T is the target type the handler accepts, and R is its argument type, constrained to RuleArgs so
''' PropertyName and the other base members are always available.
''' </summary>
Friend Class RuleMethod(Of T, R As RuleArgs)
    Implements IComparable, IComparable(Of IRuleMethod), IRuleMethod

#Region " Private Fields "

    Private m_Args As R
    Private m_Handler As RuleHandler(Of T, R)
    Private m_Priority As Integer
    Private m_RuleName As String = String.Empty

#End Region

#Region " Constructors "

    Public Sub New(ByVal handler As RuleHandler(Of T, R), ByVal args As R)

        m_Handler = handler
        m_Args = args

        ' The name is fixed at construction, so later changes to the arguments' state do not alter
        ' RuleName or ToString. A Nothing handler or args fails here.
        m_RuleName = String.Format( _
            My.Application.Culture, _
            My.Resources.RulePath, _
            m_Handler.Method.Name, _
            m_Args.ToString)

    End Sub

    Public Sub New(ByVal handler As RuleHandler(Of T, R), _
        ByVal args As R, ByVal priority As Integer)

        ' Chains to the two-argument constructor so the name is built in one place; used alone,
        ' that constructor leaves the priority at 0.
        Me.New(handler, args)
        Me.m_Priority = priority

    End Sub

#End Region

#Region " Interface Implementations "

    ''' <summary>
    ''' obj must implement IRuleMethod or DirectCast throws. Lower priorities sort first, so
    ''' priority 0 comes before priority 5.
    ''' </summary>
    Private Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo

        Return Me.Priority.CompareTo( _
            DirectCast(obj, IRuleMethod).Priority)

    End Function

    ''' <summary>
    ''' Typed comparison with the same ascending order by Priority; equal priorities return 0, and
    ''' List.Sort gives such rules no fixed order.
    ''' </summary>
    Private Function CompareTo(ByVal other As IRuleMethod) As Integer Implements System.IComparable(Of IRuleMethod).CompareTo

        Return Me.Priority.CompareTo(other.Priority)

    End Function

#End Region

#Region " Methods "

    Public Function Invoke(ByVal target As T) As Boolean

        Return m_Handler.Invoke(target, m_Args)

    End Function

    ''' <summary>
    ''' IRuleMethod entry point. DirectCast throws if the target is not a T, for example when a rule
    ''' registered for one type is invoked with another.
    ''' </summary>
    Private Function Invoke(ByVal target As Object) As Boolean Implements IRuleMethod.Invoke

        Return Invoke(DirectCast(target, T))

    End Function

    Public Overrides Function ToString() As String
        Return m_RuleName
    End Function

#End Region

#Region " Properties "

    Public ReadOnly Property Priority() As Integer Implements IRuleMethod.Priority
        Get
            Return m_Priority
        End Get
    End Property

    ''' <summary>
    ''' Exposed as R; BrokenRule reads this property by name, so renaming it breaks that lookup.
    ''' </summary>
    Public ReadOnly Property RuleArgs() As R
        Get
            Return m_Args
        End Get
    End Property

    Public ReadOnly Property RuleName() As String Implements IRuleMethod.RuleName
        Get
            Return m_RuleName
        End Get
    End Property

#End Region

End Class

''' <summary>
''' Wraps a rule method with arguments and related 
''' information.
''' </summary>
Friend Class RuleMethod
    Implements IComparable, IComparable(Of IRuleMethod), IRuleMethod

#Region " Private Fields "

    Private m_Args As RuleArgs
    Private m_Handler As RuleHandler
    Private m_Priority As Integer
    Private m_RuleName As String = String.Empty

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Creates a new instance of the object.
    ''' </summary>
    ''' <param name="handler">
    ''' Method handle for the rule method.
    ''' </param>
    ''' <param name="args">
    ''' The arguments for the validation method.
    ''' </param>
    Public Sub New(ByVal handler As RuleHandler, ByVal args As RuleArgs)

        m_Handler = handler
        m_Args = args

        m_RuleName = String.Format( _
            My.Application.Culture, _
            My.Resources.RulePath, _
            m_Handler.Method.Name, _
            m_Args.ToString)

    End Sub

    Public Sub New(ByVal handler As RuleHandler, _
        ByVal args As RuleArgs, ByVal priority As Integer)

        Me.New(handler, args)
        Me.m_Priority = priority

    End Sub

#End Region

#Region " Interface Implementations "

    Private Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo

        Return Me.Priority.CompareTo( _
            DirectCast(obj, IRuleMethod).Priority)

    End Function

    Private Function CompareTo(ByVal other As IRuleMethod) As Integer Implements System.IComparable(Of IRuleMethod).CompareTo

        Return Me.Priority.CompareTo(other.Priority)

    End Function

    ''' <summary>
    ''' Passes the untyped target and the stored arguments directly to the handler, with no cast.
    ''' </summary>
    Public Function Invoke(ByVal target As Object) As Boolean Implements IRuleMethod.Invoke

        Return m_Handler.Invoke(target, m_Args)

    End Function

#End Region

#Region " Public Methods "

    Public Overrides Function ToString() As String
        Return m_RuleName
    End Function

#End Region

#Region " Properties "

    Public ReadOnly Property Priority() As Integer Implements IRuleMethod.Priority
        Get
            Return m_Priority
        End Get
    End Property

    ''' <summary>
    ''' Typed as the base RuleArgs here; BrokenRule reaches it through late binding, so the name
    ''' must stay RuleArgs.
    ''' </summary>
    Public ReadOnly Property RuleArgs() As RuleArgs
        Get
            Return m_Args
        End Get
    End Property

    Public ReadOnly Property RuleName() As String Implements IRuleMethod.RuleName
        Get
            Return m_RuleName
        End Get
    End Property

#End Region

End Class

End Namespace
