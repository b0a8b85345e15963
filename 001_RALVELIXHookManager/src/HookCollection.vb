Option Strict On
Option Explicit On
Option Infer Off

''' <summary>
''' The host's fixed hook slots, numbered "001" to the slot count, in order.
''' </summary>
Public Class HookCollection
    Implements IEnumerable(Of Hook)

    ''' <summary>
    ''' Sets how many slots the constructor creates and presizes the list to that count. Hook
    ''' numbers are padded to three digits, so a count above 999 would give slot 1000 the four-digit
    ''' number "1000".
    ''' </summary>
    Private Const SlotCount As Integer = 100

    Private ReadOnly _Slots As New List(Of Hook)(SlotCount)

    Public Sub New()
        ' Builds every slot once, in order, so position 0 holds "001" and position 6 holds "007".
        ' The invariant culture keeps the keys the same whatever the user's locale.
        For number As Integer = 1 To SlotCount
            _Slots.Add(New Hook(number.ToString("000", Globalization.CultureInfo.InvariantCulture)))
        Next
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return _Slots.Count
        End Get
    End Property

    ''' <summary>
    ''' Indexes by zero-based position, so Item(0) is hook "001". An out-of-range index throws from
    ''' the List. The setter replaces the slot object without checking that its HookNumber matches
    ''' that position.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As Hook
        Get
            Return _Slots(index)
        End Get
        Set(ByVal value As Hook)
            _Slots(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Gets the slot with this hook number or, when no slot has that number, the slot holding
    ''' this command; Nothing when neither is found.
    ''' </summary>
    Default Public Property Item(ByVal key As String) As Hook
        Get
            ' The hook number is tried first, with an exact ordinal match, so "007" finds the
            ' seventh slot but "7" does not.
            Dim index As Integer = IndexOf(key)
            If index >= 0 Then Return _Slots(index)
            ' Falls back to the first slot whose Command equals the key under the current culture;
            ' Find returns Nothing when none does. Cleared slots hold String.Empty, so an empty
            ' key returns the first unused slot.
            Return _Slots.Find(Function(slot As Hook) String.Equals(slot.Command, key, StringComparison.CurrentCulture))
        End Get
        Set(ByVal value As Hook)
            Dim index As Integer = IndexOf(key)
            ' The setter accepts only hook numbers, never commands, so a key that Get resolved
            ' through a command throws KeyNotFoundException here.
            If index < 0 Then Throw New KeyNotFoundException(String.Format(My.Application.Culture, My.Resources.InvalidHookTypeMessage, key))
            _Slots(index) = value
        End Set
    End Property

    Public Function Contains(ByVal hookNumber As String) As Boolean
        ' Checks hook numbers only, so Contains can return False for a key that Item(key) still
        ' finds by command.
        Return IndexOf(hookNumber) >= 0
    End Function

    Private Function IndexOf(ByVal hookNumber As String) As Integer
        ' Returns -1 when no slot matches; the comparison is ordinal and case-sensitive.
        Return _Slots.FindIndex(Function(slot As Hook) String.Equals(slot.HookNumber, hookNumber, StringComparison.Ordinal))
    End Function

    Public Function GetEnumerator() As IEnumerator(Of Hook) Implements IEnumerable(Of Hook).GetEnumerator
        ' Hands out the list's own enumerator, so slots come in hook-number order.
        Return _Slots.GetEnumerator()
    End Function

    ''' <summary>
    ''' The non-generic IEnumerable path goes through the typed enumerator, so both yield the same
    ''' sequence.
    ''' </summary>
    Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
