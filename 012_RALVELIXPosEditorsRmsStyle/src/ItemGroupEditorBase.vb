' Serves as an abstract base for item-group editors, adding a lazily built ItemGroupLookupForm to
' the generic entity editor. Derived classes choose the entity type through T and supply the
' form's columns, data source and title by overriding the base members read here.
Imports RALVELIX.Common

''' <summary>
''' T must be a reference type that implements IItemGroup, so one base serves every item-group
''' entity type.
''' </summary>
Public MustInherit Class ItemGroupEditorBase(Of T As {Class, Pos.Entities.IItemGroup})
    Inherits EntityEditorBase(Of T)

#Region " Constructors "

    Protected Sub New(ByVal connection As IDbConnection, ByVal providerName As String)
        MyBase.New(connection, providerName)
    End Sub

    ''' <summary>
    ''' Creates a new instance of the EntityEditor class. 
    ''' Entities are obtained using the connection string specified in the connection argument.
    ''' </summary>
    <Obsolete("Deprecated in favor of more general IDbConnection overload."), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Protected Sub New(ByVal connection As Common.DatabaseConnection, ByVal providerName As String)
        ' Passes both the new IDbConnection and the original DatabaseConnection to a four-argument
        ' base constructor, with Nothing last; a Nothing connection throws NullReferenceException
        ' before that call.
        MyBase.New(connection.CreateDbConnection, connection, providerName, Nothing)
    End Sub

    Protected Sub New(ByVal parentEditor As IEntityEditor)
        MyBase.New(parentEditor)
    End Sub

#End Region

    '==========================================================================================
    'END Constructors
    '==========================================================================================

#Region " Protected Overridable Members "


    Private _EntityLookupForm As ItemGroupLookupForm
    ''' <summary>
    ''' Gets a Form that allows users to pick existing entities.
    ''' </summary>
    Protected Overrides ReadOnly Property EntityLookupForm() As EntityLookupForm
        Get
            ' The form is created on first access only, and its columns, data source and title are
            ' read just once here, so later changes to those members never reach an existing form.
            If _EntityLookupForm Is Nothing Then
                _EntityLookupForm = New ItemGroupLookupForm()

                _EntityLookupForm.DataGridViewColumns.AddRange(EntityLookupFormDataGridViewColumns)
                _EntityLookupForm.DataSource = EntityLookupDataSource
                _EntityLookupForm.Text = EntityLookupFormTitle
                AddDisposableItem(_EntityLookupForm)
            End If
            Return _EntityLookupForm
        End Get
    End Property

#End Region

    '==========================================================================================
    ' END Protected Overridable Members
    '==========================================================================================


End Class
