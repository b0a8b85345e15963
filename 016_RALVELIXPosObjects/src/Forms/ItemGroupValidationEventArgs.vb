' Validation event data for an item group that also carries its name and code from before editing.
Imports RALVELIX.Common
Imports RALVELIX.Data


Namespace Forms
    Public Class ItemGroupValidationEventArgs
        Inherits ValidationEventArgs(Of IItemGroup)

        Private m_OriginalCode As String
        Private m_OriginalName As String

        Public Sub New(ByVal itemGroup As IItemGroup, ByVal originalName As String, ByVal originalCode As String)
            MyBase.New(itemGroup)
            ' Null originals are stored as empty strings, so OriginalCode and OriginalName never
            ' return Nothing.
            If originalCode Is Nothing Then originalCode = String.Empty
            If originalName Is Nothing Then originalName = String.Empty
            m_OriginalCode = originalCode
            m_OriginalName = originalName
        End Sub

        Public ReadOnly Property OriginalCode() As String
            Get
                Return m_OriginalCode
            End Get
        End Property

        Public ReadOnly Property OriginalName() As String
            Get
                Return m_OriginalName
            End Get
        End Property

    End Class

End Namespace
