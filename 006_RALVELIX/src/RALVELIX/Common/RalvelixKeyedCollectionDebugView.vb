' Debugger proxy that presents a keyed collection as a flat array of its items. The array is
' rebuilt from the collection every time Items is read.
Imports System.Collections.ObjectModel

Namespace RALVELIX.Common
    Friend NotInheritable Class RalvelixKeyedCollectionDebugView(Of K, T)
        ' Fields
        Private kc As KeyedCollection(Of K, T)

        ' Methods
        Public Sub New(ByVal keyedCollection As KeyedCollection(Of K, T))
            If keyedCollection Is Nothing Then _
                Throw New ArgumentNullException("keyedCollection")
            kc = keyedCollection
        End Sub


        ' Properties
        <DebuggerBrowsable(DebuggerBrowsableState.RootHidden)> _
        Public ReadOnly Property Items() As T()
            Get
                ' The bound Count - 1 sizes the array to exactly Count items, so an empty
                ' collection gives a zero-length array.
                Dim result(kc.Count - 1) As T

                kc.CopyTo(result, 0)

                Return result
            End Get
        End Property
    End Class
End Namespace
