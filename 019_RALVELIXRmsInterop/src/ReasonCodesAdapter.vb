''' <summary>
''' Wraps a raw reason-code collection object as a typed collection of ReasonCodeAdapter entries.
''' Find and Load forward to the raw object, and found entries are wrapped through
''' WrapEntryRawObject with the constructor's session object.
''' </summary>
<Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1710:IdentifiersShouldHaveCorrectSuffix", Justification:="Done to maintain overall design of this assembly.")> _
Public NotInheritable Class ReasonCodesAdapter
    Inherits RmsCollectionAdapterBase(Of ReasonCodeAdapter)

#Region "Constructors"

    Friend Sub New(ByVal rawReasonCodesObject As Object, ByVal rawSessionObject As Object)
        MyBase.New(rawReasonCodesObject, rawSessionObject)
    End Sub

#End Region

#Region "Methods"

    Public Overloads Function Find(ByVal reasonCodeId As Integer) As ReasonCodeAdapter
        Dim rawResult As Object = RawObject.Find(reasonCodeId)
        ' An unmatched id returns Nothing instead of a wrapped empty adapter, so callers must test
        ' the result.
        If rawResult Is Nothing Then
            Return Nothing
        Else
            Return WrapEntryRawObject(rawResult)
        End If
    End Function

    Public Sub Load()
        ' Forwarded directly to the raw collection with no checks or wrapping.
        RawObject.Load()
    End Sub

#End Region

#Region "Overrides"

    Protected Overrides Function WrapEntryRawObject(ByVal rawObject As Object) As ReasonCodeAdapter
        ' Wrapped entries reuse this collection's session object.
        Return New ReasonCodeAdapter(rawObject, RawSessionObject)
    End Function

#End Region

End Class
