' Base class for binding lists that reject changes while IsReadOnly is True, which is their state
' when constructed. The constructor turns off editing, removal and adding new items, and each
' mutating override throws NotSupportedException with a resource message while the list is
' read-only. A derived class can clear IsReadOnly through the protected setter to fill or change
' the list, and removals then still succeed even though AllowRemove stays False.
Imports RALVELIX.Common
Imports System.ComponentModel

Namespace System.ComponentModel
<EditorBrowsable(ComponentModel.EditorBrowsableState.Never), _
Serializable(), _
Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1710:IdentifiersShouldHaveCorrectSuffix")> _
Public MustInherit Class ReadOnlyBindingList(Of T)
    Inherits ExtendedBindingList(Of T)
    Private m_IsReadOnly As Boolean = True

    ''' <summary>
    ''' Creates a new instance of the BindingList collection.
    ''' </summary>
    Protected Sub New()
        MyBase.New()
        ' Notifications are paused while the Allow flags change, so setting them raises no
        ' ListChanged events, and they are turned back on afterwards.
        MyBase.RaiseListChangedEvents = False

        MyBase.AllowEdit = False
        MyBase.AllowRemove = False
        MyBase.AllowNew = False

        MyBase.RaiseListChangedEvents = True
    End Sub

    Protected Overrides Sub ClearItems()
        If IsReadOnly Then
            Throw New NotSupportedException(My.Resources.ReadonlyMessage)
        End If
        ' AllowRemove is forced True only for the base call and then restored, so a derived class
        ' that has cleared IsReadOnly can remove items while bound controls still see removal as
        ' disallowed.
        Dim al As Boolean = MyBase.AllowRemove
        MyBase.AllowRemove = True
        MyBase.ClearItems()
        MyBase.AllowRemove = al
    End Sub

    Protected Overrides Function AddNewCore() As Object
        If IsReadOnly Then
            Throw New NotSupportedException(My.Resources.ReadonlyMessage)
        End If
        Return MyBase.AddNewCore()
    End Function

    Protected Overrides Sub InsertItem(ByVal index As Integer, _
                                       ByVal item As T)
        If IsReadOnly Then
            Throw New NotSupportedException(My.Resources.ReadonlyMessage)
        End If
        MyBase.InsertItem(index, item)
    End Sub

    Protected Overrides Sub RemoveItem(ByVal index As Integer)
        If IsReadOnly Then
            Throw New NotSupportedException(My.Resources.ReadonlyMessage)
        End If
        Dim al As Boolean = MyBase.AllowRemove
        MyBase.AllowRemove = True
        MyBase.RemoveItem(index)
        MyBase.AllowRemove = al
    End Sub

    Protected Overrides Sub SetItem(ByVal index As Integer, _
                                    ByVal item As T)
        If IsReadOnly Then
            Throw New NotSupportedException(My.Resources.ReadonlyMessage)
        End If
        MyBase.SetItem(index, item)
    End Sub

    ''' <summary>
    ''' Starts True, and only derived classes can change it, so outside callers can read the flag
    ''' but never unlock the list.
    ''' </summary>
    Public Property IsReadOnly() As Boolean
        Get
            Return m_IsReadOnly
        End Get
        Protected Set(ByVal value As Boolean)
            m_IsReadOnly = value
        End Set
    End Property
End Class
End Namespace
