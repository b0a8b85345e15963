Imports System.ComponentModel

''' <summary>Event parameters for save events.</summary>
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Public Class SavingEventArgs(Of T)
    Inherits CancelEventArgs

    ''' <summary>
    ''' CancelEventArgs lets a handler set Cancel. Because Item has a setter, a handler can also
    ''' replace the item being saved.
    ''' </summary>
    Private m_Item As T

    ''' <summary>
    ''' Initializes a new instance of the <see cref="SavingEventArgs" /> class.
    ''' </summary>
    ''' <param name="item">The item being saved.</param>
    Public Sub New(ByVal item As T)
        MyBase.New()
        Me.m_Item = item
    End Sub

    ''' <summary>
    ''' Gets or sets the item.
    ''' </summary>
    ''' <value>The item.</value>
    Public Property Item() As T
        Get
            Return Me.m_Item
        End Get
        Set(ByVal value As T)
            Me.m_Item = value
        End Set
    End Property
End Class
