' Carries a list of item substitutions about to be saved, which goes to the base class, along with
' the item that owns them.
Imports RALVELIX.Data
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.Common
Imports RALVELIX.Common.ExceptionHelper

Namespace Forms
Public Class SavingItemSubstitutionsEventArgs
    Inherits SavingEventArgs(Of IList(Of ItemSubstitution))

#Region "Private Member Declarations"
    Private m_Owner As Item
#End Region

#Region "Constructors"
    Public Sub New(ByVal owner As Item, ByVal items As IList(Of ItemSubstitution))
        MyBase.New(items)
        ' The base constructor receives the list before this check runs, so a null owner throws
        ' only after the base has been built.
        If owner Is Nothing Then
            ThrowNullObjectArgumentNullException("owner", GetType(Item))
        End If

        m_Owner = owner
    End Sub
#End Region

#Region "Properties"
    Public ReadOnly Property Owner() As Item
        Get
            Return m_Owner
        End Get
    End Property
#End Region

End Class
End Namespace
