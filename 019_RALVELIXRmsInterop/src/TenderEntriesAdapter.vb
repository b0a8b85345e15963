' Adapts a raw tender-entry collection for typed use. Add, Find and FindSimilarBlankEntry pass
' their arguments to the raw object. When it returns an entry, WrapEntryRawObject binds that entry
' to this collection's session object. A Nothing result is returned as Nothing rather than
' wrapped, so callers must check for it. The constructor hands both raw objects to the base class,
' which exposes them as RawObject and RawSessionObject.
Imports System.Runtime.InteropServices
Imports System.Runtime.Remoting

Imports RALVELIX.Common
Imports RALVELIX.RmsInterop.Common

<System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Naming", "CA1710:IdentifiersShouldHaveCorrectSuffix", Justification:="Done to maintain overall design of this assembly.")> _
Public NotInheritable Class TenderEntriesAdapter
    Inherits RmsCollectionAdapterBase(Of TenderEntryAdapter)

#Region " Support Variables and Properties "

#End Region

#Region " Construction "
    Friend Sub New(ByVal rawTenderObject As Object, ByVal rawSessionObject As Object)
        MyBase.New(rawTenderObject, rawSessionObject)
    End Sub
#End Region

#Region " Methods "
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1011:ConsiderPassingBaseTypesAsParameters", Justification:="Proper type required.")> _
    Public Function Add(ByVal descriptor As TenderDescriptorAdapter) As TenderEntryAdapter
        ' Uses the same call-and-wrap path as the two-argument overload, with an empty afterKey.
        Return Add(descriptor, String.Empty)
    End Function

    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1011:ConsiderPassingBaseTypesAsParameters", Justification:="Proper type required.")> _
    Public Function Add(ByVal descriptor As TenderDescriptorAdapter, ByVal afterKey As String) As TenderEntryAdapter

        Dim entryObject As Object = Nothing
        ' The raw collection receives the descriptor's raw object rather than the adapter, so a
        ' Nothing descriptor fails here before the raw call is made.
        entryObject = RawObject.Add(descriptor.RawObject, afterKey)

        If entryObject Is Nothing Then
            Return Nothing
        Else
            Return WrapEntryRawObject(entryObject)
        End If

    End Function

    Public Function Find(ByVal tenderId As Integer) As TenderEntryAdapter

        Dim entryObject As Object = Nothing
        entryObject = RawObject.Find(tenderId)

        If entryObject Is Nothing Then
            Return Nothing
        Else
            Return WrapEntryRawObject(entryObject)
        End If

    End Function

    Public Function FindSimilarBlankEntry(ByVal key As String) As TenderEntryAdapter

        Dim entryObject As Object = Nothing
        entryObject = RawObject.FindSimiliarBlankEntry(key)

        If entryObject Is Nothing Then
            Return Nothing
        Else
            Return WrapEntryRawObject(entryObject)
        End If

    End Function

    ''' <summary>
    ''' Each call builds a new adapter, so two lookups of the same entry give separate instances
    ''' that share one session.
    ''' </summary>
    Protected Overrides Function WrapEntryRawObject(ByVal rawObject As Object) As TenderEntryAdapter

        Return New TenderEntryAdapter(rawObject, RawSessionObject)

    End Function
#End Region

End Class
