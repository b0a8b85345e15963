Imports RALVELIX.Common

''' <summary>
''' Represents a base <see cref="System.ComponentModel.INotifyPropertyChanged">INotifyPropertyChanged</see> implementation that
''' updates a Modified state.
''' </summary>
<Serializable()> _
Public MustInherit Class BindableBase
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Set by SetProperty and MarkAsModified and cleared only by MarkAsClean. Raising events alone
    ''' never changes it.
    ''' </summary>
    Private m_Modified As Boolean

#Region " Constructors "

    ''' <summary>
    ''' Creates a new instance of <see cref="BindableBase">BindableBase</see>.
    ''' </summary>
    Protected Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Events "

    '''<summary>
    '''The handlers that are not serialized along with the object.
    '''</summary>
    <NonSerialized()> _
    Private m_NonSerializableHandlers As System.ComponentModel.PropertyChangedEventHandler

    '''<summary>
    '''The handlers that are serialized along with the object.
    '''</summary>
    Private m_SerializableHandlers As System.ComponentModel.PropertyChangedEventHandler

    '''<summary>
    '''Raised when a property is changed.
    '''</summary>
    Public Custom Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        AddHandler(ByVal value As System.ComponentModel.PropertyChangedEventHandler)
            ' Handlers are split so that binary serialization keeps only those that can travel
            ' with the object: public methods on serializable types, or shared methods. Everything
            ' else, such as private handlers or handlers on non-serializable UI types, goes to the
            ' NonSerialized list and is dropped when the object is serialized.
            If value.Method.IsPublic Then
                If value.Method.DeclaringType.IsSerializable OrElse value.Method.IsStatic Then
                    Me.m_SerializableHandlers = DirectCast([Delegate].Combine(Me.m_SerializableHandlers, value), System.ComponentModel.PropertyChangedEventHandler)
                    Return
                End If
            End If
            Me.m_NonSerializableHandlers = DirectCast([Delegate].Combine(Me.m_NonSerializableHandlers, value), System.ComponentModel.PropertyChangedEventHandler)
        End AddHandler
        RemoveHandler(ByVal value As System.ComponentModel.PropertyChangedEventHandler)
            ' Uses the same test as AddHandler, so a handler is removed from the list it was added
            ' to. Removing a handler that isn't present leaves the list unchanged.
            If value.Method.IsPublic Then
                If value.Method.DeclaringType.IsSerializable OrElse value.Method.IsStatic Then
                    Me.m_SerializableHandlers = DirectCast([Delegate].Remove(Me.m_SerializableHandlers, value), System.ComponentModel.PropertyChangedEventHandler)
                    Return
                End If
            End If
            Me.m_NonSerializableHandlers = DirectCast([Delegate].Remove(Me.m_NonSerializableHandlers, value), System.ComponentModel.PropertyChangedEventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
            ' Non-serializable handlers run before serializable ones. After deserialization, only
            ' the serializable list holds handlers.
            If Not (Me.m_NonSerializableHandlers Is Nothing) Then
                Me.m_NonSerializableHandlers.Invoke(sender, e)
            End If
            If Not (Me.m_SerializableHandlers Is Nothing) Then
                Me.m_SerializableHandlers.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

#End Region

#Region " Protected Methods "

    ''' <summary>
    ''' Marks the object as clean.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Protected Sub MarkAsClean()
        ' The flag is cleared before notifying, so handlers that read Modified see False.
        Me.m_Modified = False
        Me.OnUnknownPropertyChanged()
    End Sub

    ''' <summary>
    ''' Mark the object as modified.
    ''' </summary>
    Protected Sub MarkAsModified()
        Me.MarkAsModified(False)
    End Sub

    ''' <summary>
    ''' Mark the object as modified.
    ''' </summary>
    ''' <param name="suppressEvent">Whether the change should be suppressed.</param>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Protected Sub MarkAsModified(ByVal suppressEvent As Boolean)
        ' The flag is set before any notification, so handlers see Modified as True.
        Me.m_Modified = True

        If Not suppressEvent Then
            Me.OnUnknownPropertyChanged()
        End If
    End Sub

    ''' <summary>
    ''' Raises the <see cref="System.ComponentModel.INotifyPropertyChanged.PropertyChanged">PropertyChanged</see> event
    ''' with an empty property name, indicating that every value may have changed.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Protected Overridable Sub OnUnknownPropertyChanged()
        ' An empty property name tells binding clients that every property may have changed.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(String.Empty))
    End Sub

    ''' <summary>
    ''' Raises the <see cref="System.ComponentModel.INotifyPropertyChanged.PropertyChanged">PropertyChanged</see> event.
    ''' </summary>
    ''' <param name="propertyName">The property name.</param>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
        ' Nothing is replaced with an empty name, which binding clients treat as a change to all
        ' properties.
        If (propertyName Is Nothing) Then propertyName = String.Empty
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Sets the specified value (backing field) and invokes the <see cref="System.ComponentModel.INotifyPropertyChanged">INotifyPropertyChanged</see>
    ''' event if it changes.
    ''' </summary>
    ''' <typeparam name="T">The property value type.</typeparam>
    ''' <param name="propertyName">The property name.</param>
    ''' <param name="oldValue">The old value of the property.</param>
    ''' <param name="newValue">The new value of the property.</param>
    ''' <returns><see langword="True"/> if the value was different, resulting in the change and event being invoked.</returns>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1045:DoNotPassTypesByReference", _
        MessageId:="1#", Justification:="Design choice.")> _
    Protected Function SetProperty(Of T)(ByVal propertyName As String, ByRef oldValue As T, ByVal newValue As T) As Boolean
        If String.IsNullOrEmpty(propertyName) Then ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("propertyName")

        ' Two Nothing references count as equal, so no change is raised. Two empty nullable
        ' values count as equal too.
        If oldValue Is Nothing AndAlso newValue Is Nothing Then Return False

        ' Equals is called on the old value. When the old value is Nothing and the new one is not,
        ' the assignment goes ahead. For example, 5 to 5 returns False, and Nothing to "a" returns
        ' True.
        If oldValue IsNot Nothing AndAlso oldValue.Equals(newValue) Then Return False

        ' Writes through ByRef into the caller's backing field before notifying, so handlers
        ' already read the new value.
        oldValue = newValue

        ' Suppressed so that only the named event below is raised, not an extra all-properties
        ' event.
        Me.MarkAsModified(True)
        Me.OnPropertyChanged(propertyName)

        Return True
    End Function

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Whether this object is modified from the "non-initialized" state.
    ''' </summary>
    ''' <remarks>This value is used to determine whether the call to <see cref="System.ComponentModel.INotifyPropertyChanged.PropertyChanged">PropertyChanged</see>
    ''' should be raised.</remarks>
    <System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property Modified() As Boolean
        Get
            Return Me.m_Modified
        End Get
    End Property

#End Region

End Class
