Option Explicit On 
Option Strict On

Imports RALVELIX.Data
Namespace Global.RALVELIX.Common.Forms
''' <summary>
''' Serves as a base class for creating record maintenance
''' forms using business objects that inherit from
''' <see cref="BusinessObjectBase" />.
''' </summary>
''' <remarks>
''' <para>
''' This form automatically implements the proper versioning
''' and data binding logic, <b>unless you override
''' <see cref="AutoBind">AutoBind</see></b>
''' to return <see langword="False" />.
''' </para>
''' <para>
''' Your visual designer views should be inherited from
''' this form type.
''' </para>
''' <para>
''' If you want to manually manage the data binding and
''' versioning, override <see cref="AutoBind">AutoBind</see>
''' to return <see langword="False" /> and implement your
''' own logic in <see cref="OnLoad" /> and
''' <see cref="OnSaveBusinessObject(BusinessObjectBase)" />.
''' </para>
''' </remarks>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
Public Class BindableFormInternal

#Region " Member Variables "

    ''' <summary>
    ''' Set only in the constructor, so derived forms add their child sources to this one
    ''' collection.
    ''' </summary>
    Private m_ChildBindingSources As ObjectModel.Collection(Of BindingSource)
    Private m_DataSource As BusinessObjectBase

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Protected, so only derived forms construct it.
    ''' </summary>
    Protected Sub New()
        MyBase.New()

        InitializeComponent()

        m_ChildBindingSources = New ObjectModel.Collection(Of BindingSource)

    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Notifications stay off while bindings are torn down, so controls do not refresh against a
    ''' half-unbound object.
    ''' </summary>
    Private Sub DisableBindingSourceListChangedEvents()

        If ParentBindingSource Is Nothing Then Return

        ParentBindingSource.RaiseListChangedEvents = False

        For Each childBS As BindingSource In ChildBindingSources

            childBS.RaiseListChangedEvents = False

        Next

    End Sub

    Private Sub EnableBindingSourceListChangedEvents()

        If ParentBindingSource Is Nothing Then Return

        ParentBindingSource.RaiseListChangedEvents = True

        If ChildBindingSources Is Nothing Then Return

        For Each childBS As BindingSource In ChildBindingSources
            childBS.RaiseListChangedEvents = True
        Next

    End Sub

    ''' <summary>
    ''' Initializes data binding to the item of type
    ''' <see cref="BusinessObjectBase" />.
    ''' </summary>
    ''' <remarks>
    ''' Initilizes all data binding to the visible and
    ''' data-bound objects on a form.  It also starts
    ''' editing of any data members on the object so that it
    ''' comes associated to data binding goes smoothly.
    ''' </remarks>
    Protected Sub InitializeDataBindings()

        ' With no parent source or no object, nothing is bound and no edit is started.
        If ParentBindingSource Is Nothing Then Return
        If DataSource Is Nothing Then Return

        ' The edit starts before binding so edits made through the controls can later be applied
        ' or cancelled by UpdateUIBindings.
        DataSource.BeginEdit()
        ParentBindingSource.DataSource = DataSource

    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        ' No business object exists in the designer, so binding is skipped there.
        If Not Me.DesignMode Then

            If AutoBind Then
                InitializeDataBindings()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Called when the object is to be saved to the
    ''' server-side data store.
    ''' </summary>
    ''' <param name="item">Business object to save.</param>
    Protected Overridable Sub OnSaveBusinessObject(ByVal item As BusinessObjectBase)
    End Sub

    Private Sub RebindChildDataSourcesToParent()

        If ParentBindingSource Is Nothing Then Return

        If ChildBindingSources Is Nothing Then Return

        For Each childBS As BindingSource In ChildBindingSources

            ' Children are pointed back at the parent source so they follow its Current item
            ' again.
            childBS.DataSource = ParentBindingSource

        Next

    End Sub

    Private Sub ResetDataSourceBindings(ByVal metadataChanged As Boolean)

        If ParentBindingSource Is Nothing Then Exit Sub

        ' False refreshes only values; True also tells controls that the property schema changed.
        ParentBindingSource.ResetBindings(metadataChanged)

        If ChildBindingSources Is Nothing Then Exit Sub

        For Each childBS As BindingSource In ChildBindingSources

            childBS.ResetBindings(metadataChanged)

        Next

    End Sub

    Private Sub UnbindBindingSource(ByVal applyChanges As Boolean)

        Dim editObj As System.ComponentModel.IEditableObject

        ' Children end or cancel their edits before the parent source is detached.
        For Each childBS As BindingSource In ChildBindingSources

            editObj = TryCast(childBS.Current, System.ComponentModel.IEditableObject)
            If editObj Is Nothing Then Continue For

            If applyChanges Then
                editObj.EndEdit()
            Else
                editObj.CancelEdit()
            End If

        Next

        If ParentBindingSource Is Nothing Then Exit Sub

        ' Current must be read before DataSource is cleared, because after that it no longer
        ' returns the bound object.
        editObj = TryCast(ParentBindingSource.Current, System.ComponentModel.IEditableObject)
        ParentBindingSource.DataSource = Nothing

        If editObj Is Nothing Then Exit Sub

        If applyChanges Then
            editObj.EndEdit()
        Else
            editObj.CancelEdit()
        End If

    End Sub

    ''' <summary>
    ''' Updates the databinding to all visible members that
    ''' are databound.
    ''' </summary>
    ''' <param name="saveObject">
    ''' Indicates if the changes should be saved or if the
    ''' object should be reset to the state it was
    ''' in when last retrieved from the server.
    ''' </param>
    Protected Sub UpdateUIBindings(ByVal saveObject As Boolean)
        UpdateUIBindings(saveObject, False)
    End Sub

    ''' <summary>
    ''' Updates the databinding to all visible members that
    ''' are databound.
    ''' </summary>
    ''' <param name="saveObject">
    ''' Indicates if the changes should be saved or if the
    ''' object should be reset to the state it was
    ''' in when last retrieved from the server.
    ''' </param>
    ''' <exception cref="ArgumentNullException">
    ''' Thrown if <see cref="DataSource" /> is null.
    ''' </exception>
    Protected Sub UpdateUIBindings(ByVal saveObject As Boolean, ByVal rebindUI As Boolean)

        ' Checked first so nothing is unbound when there is no object to apply or cancel.
        If DataSource Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("DataSource", GetType(Object))
        ' With no parent source, nothing is applied or cancelled and DataSource keeps its open
        ' edit.
        If ParentBindingSource Is Nothing Then Exit Sub

        Dim evalObj As BusinessObjectBase

        ' Notifications stay off for the whole sequence; Finally turns them back on even if the
        ' save throws.
        DisableBindingSourceListChangedEvents()

        Try

            UnbindBindingSource(saveObject)

            RebindChildDataSourcesToParent()

            If saveObject Then

                DataSource.ApplyEdit()
                ' The save handler gets a clone, so changes it makes do not reach the bound
                ' object. DataSource must implement ICloneable or the cast throws
                ' InvalidCastException.
                evalObj = CType(CType(DataSource, ICloneable).Clone, BusinessObjectBase)
                OnSaveBusinessObject(evalObj)

            Else

                DataSource.CancelEdit()

            End If

            ' Without rebindUI the form stays unbound after the save or cancel and no new edit is
            ' started.
            If rebindUI Then InitializeDataBindings()

        Finally

            EnableBindingSourceListChangedEvents()
            ' Refresh happens after notifications are back on, so controls show the rebound
            ' values.
            If rebindUI Then ResetDataSourceBindings(False)

        End Try

    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Return True if the InitializeDataBindings() should
    ''' be called automatically by the OnLoad() event.
    ''' </summary>
    Protected Overridable ReadOnly Property AutoBind() As Boolean
        Get
            ' Override to return False and bind manually in OnLoad.
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Gets the child <see cref="BindingSource" /> being bound.
    ''' </summary>
    Protected ReadOnly Property ChildBindingSources() As ObjectModel.Collection(Of BindingSource)
        Get
            Return m_ChildBindingSources
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the <see cref="BusinessObjectBase" /> being bound.
    ''' </summary>
    ''' <exception cref="ArgumentNullException">
    ''' Thrown if value is null.
    ''' </exception>
    Protected Friend Property DataSource() As BusinessObjectBase
        Get
            Return m_DataSource
        End Get
        Set(ByVal value As BusinessObjectBase)
            ' Only the field can be Nothing, before the first assignment.
            If value Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("value", GetType(BusinessObjectBase))

            m_DataSource = value
        End Set
    End Property

    ''' <summary>
    ''' Gets the parent <see cref="BindingSource" /> being bound.
    ''' </summary>
    Protected Overridable ReadOnly Property ParentBindingSource() As BindingSource
        Get
            ' Returning Nothing turns every binding helper into a no-op; derived forms override
            ' this with their parent source.
            Return Nothing
        End Get
    End Property

#End Region

End Class
End Namespace
