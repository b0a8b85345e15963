' Validation event data for a Customer that also carries the account number the customer had
' before editing.
Imports RALVELIX.Common
Imports RALVELIX.Data


Namespace Forms

    Public Class CustomerValidationEventArgs
        Inherits ValidationEventArgs(Of Customer)

        Private m_OriginalAccountNumber As String

        Public Sub New(ByVal customer As Customer, ByVal originalAccountNumber As String)
            MyBase.New(customer)
            ' A null original number is stored as an empty string, so the property never returns
            ' Nothing.
            If originalAccountNumber Is Nothing Then originalAccountNumber = String.Empty
            m_OriginalAccountNumber = originalAccountNumber
        End Sub

        Public ReadOnly Property OriginalAccountNumber() As String
            Get
                Return m_OriginalAccountNumber
            End Get
        End Property

    End Class

End Namespace
