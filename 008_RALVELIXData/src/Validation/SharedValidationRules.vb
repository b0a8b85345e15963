Imports System.Threading.Monitor

Namespace Validation

''' <summary>
''' Manages which ValidationRulesManagers are available for each
''' Type in the domain model.
''' </summary>
''' <remarks>
''' For each Type in the domain model, a single, shared set of
''' business rules are created.
''' </remarks>
Friend NotInheritable Class SharedValidationRules

#Region " Private Fields "

    ''' <summary>
    ''' One manager per type, shared by every instance of that type.
    ''' </summary>
    Private Shared m_Managers As New Dictionary(Of Type, ValidationRulesManager)

#End Region

#Region " Constructors "

    Private Sub New()
        ' prevent instantiation
    End Sub

#End Region

#Region " Methods "

    Friend Shared Function GetManager( _
        ByVal objectType As Type, _
        ByVal create As Boolean) As ValidationRulesManager

        ' Stays Nothing when the type is unknown and create is False.
        Dim result As ValidationRulesManager = Nothing
        SyncLock m_Managers
            If Not m_Managers.TryGetValue(objectType, result) Then
                If create Then
                    result = New ValidationRulesManager
                    m_Managers.Add(objectType, result)
                End If
            End If
        End SyncLock

        Return result

    End Function

    ''' <summary>
    ''' Returns true if rules exist for the specified type.
    ''' </summary>
    Public Shared Function RulesExistFor( _
        ByVal objectType As Type) As Boolean

        ' True once a manager was created for the type, even if no rules were added to it.
        SyncLock m_Managers
            Return m_Managers.ContainsKey(objectType)
        End SyncLock

    End Function

#End Region

End Class

End Namespace
