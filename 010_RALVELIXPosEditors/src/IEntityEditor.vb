' Declares the contracts for data-entry editors and the flags that govern their lookup window. The
' non-generic interface exposes the connection and data context an editor works against. The
' generic one adds LookupEntities overloads that open the editor for search and return the chosen
' entities as a read-only collection. Each overload takes a LookupOptions value whose bits callers
' combine with Or.
Imports System.Data
Imports System.Collections.ObjectModel
Imports RALVELIX.Common


''' <summary>
''' Base interface for data-entry (using <see cref="IPosDataContext"/>)
''' </summary>
Public Interface IEntityEditor
    ReadOnly Property Connection() As IDbConnection
    ''' <summary>
    ''' Hidden from IntelliSense by EditorBrowsableState.Never, but still a member every implementer
    ''' must supply.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    ReadOnly Property DatabaseConnection() As DatabaseConnection

    ReadOnly Property EditorDataContext() As IPosDataContext

    ReadOnly Property DataContextProviderName() As String
End Interface


Public Interface IEntityEditor(Of TEntity As {Class, IEntity}, TLookupSubset As {Class, IEntity})
    Inherits IEntityEditor
    ''' <summary>
    ''' Opens editor as a Search/Lookup window.
    ''' </summary>
    Function LookupEntities(ByVal options As LookupOptions) As ReadOnlyCollection(Of TEntity)

    ''' <summary>
    ''' Opens editor as a Search/Lookup window.
    ''' </summary>
    Function LookupEntities(ByVal options As LookupOptions, ByVal parent As System.Windows.Forms.IWin32Window) As ReadOnlyCollection(Of TEntity)


    ''' <summary>
    ''' Opens editor as a Search/Lookup window.
    ''' </summary>
    Function LookupEntities(ByVal options As LookupOptions, ByVal parent As System.Windows.Forms.IWin32Window, ByVal initialSelections As IEnumerable(Of TEntity)) As ReadOnlyCollection(Of TEntity)

    ''' <summary>
    ''' These overloads mirror the three above but also take a string naming the default sort
    ''' property.
    ''' </summary>
    Function LookupEntities(ByVal options As LookupOptions, ByVal defaultSortProperty As String) As ReadOnlyCollection(Of TEntity)
    Function LookupEntities(ByVal options As LookupOptions, ByVal parent As System.Windows.Forms.IWin32Window, ByVal defaultSortProperty As String) As ReadOnlyCollection(Of TEntity)
    Function LookupEntities(ByVal options As LookupOptions, ByVal parent As System.Windows.Forms.IWin32Window, ByVal initialSelections As IEnumerable(Of TEntity), ByVal defaultSortProperty As String) As ReadOnlyCollection(Of TEntity)
End Interface

''' <summary>
''' Each single permission owns one bit, so values combine with Or and are tested with And; for
''' example SelectAndSearch is &amp;H40 Or &amp;H20, which gives &amp;H60.
''' </summary>
<Flags()> _
Public Enum LookupOptions
    None = 0
    AllowCopy = &H1
    AllowDelete = &H2
    AllowEdit = &H4
    AllowMultipleSelection = &H8
    AllowNew = &H10
    AllowSearch = &H20
    AllowSelection = &H40
    ''' <summary>
    ''' All sets every single-bit flag from &amp;H1 to &amp;H40, giving &amp;H7F.
    ''' </summary>
    All = LookupOptions.AllowCopy Or LookupOptions.AllowDelete Or LookupOptions.AllowEdit Or LookupOptions.AllowNew Or _
          LookupOptions.AllowSearch Or LookupOptions.AllowSelection Or LookupOptions.AllowMultipleSelection
    Editable = LookupOptions.AllowCopy Or LookupOptions.AllowNew Or LookupOptions.AllowEdit Or LookupOptions.AllowDelete
    EditAndSearch = LookupOptions.Editable Or LookupOptions.AllowSearch
    SelectAndSearch = LookupOptions.AllowSelection Or LookupOptions.AllowSearch
    ''' <summary>
    ''' MultiSelect also carries AllowSelection, giving &amp;H48, so multiple selection always comes
    ''' with selection itself.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Multi", Justification:="Correct spelling.")> _
    MultiSelect = LookupOptions.AllowMultipleSelection Or LookupOptions.AllowSelection

End Enum
