' Debugger proxy that shows a dictionary as an array of key/value pairs. With RootHidden, the
' debugger lists the entries directly under the object. The pairs are copied into a new array on
' each read of Items.
Imports System.Collections.Generic

Namespace System.Collections.ObjectModel
    Friend NotInheritable Class ReadOnlyDictionaryDebugView(Of TKey, TValue)
        Public Sub New(ByVal dictionary As IDictionary(Of TKey, TValue))
            If (dictionary Is Nothing) Then Throw New ArgumentNullException("dictionary")
            dict = dictionary
        End Sub

        <System.Diagnostics.DebuggerBrowsableAttribute(System.Diagnostics.DebuggerBrowsableState.RootHidden)> _
        Public ReadOnly Property Items() As KeyValuePair(Of TKey, TValue)()
            Get
                ' Count - 1 is the upper bound, giving exactly Count slots for CopyTo, and an
                ' empty dictionary yields an empty array.
                Dim result As KeyValuePair(Of TKey, TValue)() = New KeyValuePair(Of TKey, TValue)(dict.Count - 1) {}
                dict.CopyTo(result, 0)
                Return result
            End Get
        End Property

        Private dict As IDictionary(Of TKey, TValue)

    End Class
End Namespace
