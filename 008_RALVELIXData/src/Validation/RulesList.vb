' Holds the rules and dependent property names for one property. GetList sorts the rules by
' priority at most once, on the first request that asks for sorting. The dependency list is
' created only when a caller asks for it.
Imports System.Threading.Monitor

Namespace Validation

Friend Class RulesList

#Region " Private Fields "

    Private m_DependantProperties As List(Of String)

    Private m_List As New List(Of IRuleMethod)

    Private m_Sorted As Boolean

#End Region

#Region " Methods "

    Public Function GetList(ByVal applySort As Boolean) As List(Of IRuleMethod)

        If applySort AndAlso Not m_Sorted Then
            SyncLock m_List
                ' Checked again under the lock so that two threads passing the first test together
                ' sort only once.
                If applySort AndAlso Not m_Sorted Then
                    m_List.Sort()
                    m_Sorted = True
                End If
            End SyncLock
        End If

        Return m_List

    End Function

    Public Function GetDependancyList( _
        ByVal create As Boolean) As List(Of String)

        If m_DependantProperties Is Nothing Then
            If create Then
                m_DependantProperties = New List(Of String)
            End If
        End If

        Return m_DependantProperties

    End Function

#End Region

End Class

End Namespace
