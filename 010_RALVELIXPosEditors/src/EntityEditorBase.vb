' Specializes the two-type editor base for editors whose entity is its own subset, so both subset
' conversions are identity mappings and every constructor forwards its arguments unchanged to the
' base class.
Imports RALVELIX.Common.Forms
Imports RALVELIX.Common
Imports System.ComponentModel
Imports RALVELIX.Data
Imports RALVELIX.Data.Repositories
Imports System.Data
Public MustInherit Class EntityEditorBase(Of TEntity As {Class, IEntity}) : Inherits EntityEditorBase(Of TEntity, TEntity)

    Protected Sub New(ByVal connection As IDbConnection, ByVal providerName As String)
        MyBase.New(connection, providerName)
    End Sub

    ''' <summary>
    ''' Builds the IDbConnection from the DatabaseConnection through CreateDbConnection and supplies
    ''' no data context.
    ''' </summary>
    <Obsolete("Deprecated in favor of more general IDbConnection overload."), EditorBrowsable(EditorBrowsableState.Never)> _
    Protected Sub New(ByVal connection As DatabaseConnection, ByVal providerName As String)
        MyBase.New(connection.CreateDbConnection, connection, providerName, Nothing)
    End Sub

    Protected Sub New(ByVal parentEditor As IEntityEditor)
        MyBase.New(parentEditor)
    End Sub
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Protected Sub New(ByVal connection As IDbConnection, ByVal databaseConnection As DatabaseConnection, ByVal providerName As String, ByVal editorDataContext As IPosDataContext)
        MyBase.New(connection, databaseConnection, providerName, editorDataContext)
    End Sub 

    <EditorBrowsable(EditorBrowsableState.Never)> _
    Protected Overrides Function CreateSubsetFromEntity(ByVal entity As TEntity) As TEntity
        Return entity
    End Function

    <EditorBrowsable(EditorBrowsableState.Never)> _
    Protected Overrides Function FindEntityFromSubset(ByVal subset As TEntity) As TEntity
        Return subset
    End Function
  
End Class
