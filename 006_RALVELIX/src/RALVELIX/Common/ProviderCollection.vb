' Maps provider names to type-name strings and resolves a name to a System.Type when asked. Only
' code inside the assembly can add, clear or set the default. The default name is stored apart
' from the map and is not checked against it.
Namespace RALVELIX.Common
  <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1711:IdentifiersShouldNotHaveIncorrectSuffix", Justification:="Kept for backwards compatability.")> _
  Public Class ProviderCollection
    Private _DefaultProviderName As String
    Private ReadOnly _Providers As System.Collections.Generic.Dictionary(Of System.String, System.String) = New System.Collections.Generic.Dictionary(Of System.String, System.String)

    Friend Sub New()

      MyBase.New()

    End Sub

    Friend Sub AddProvider(ByVal name As String, _
                           ByVal type As String)

      ' Dictionary.Add throws ArgumentException for a name that is already present, so reloading
      ' needs Clear first.
      _Providers.Add(name, type)

    End Sub

    Friend Sub Clear()

      Me._Providers.Clear()

    End Sub

    Public Function RetrieveProviderType(ByVal providerName As String) As System.Type

      ' An unknown name throws KeyNotFoundException. A type string that cannot be resolved makes
      ' Type.GetType return Nothing.
      Return System.Type.GetType(Me._Providers(providerName))

    End Function

    Friend Sub SetDefaultProvider(ByVal name As String)

      _DefaultProviderName = name

    End Sub

    Public ReadOnly Property DefaultProvider() As String

      Get

        Return _DefaultProviderName

      End Get

    End Property

    Public ReadOnly Property ProviderNames() As System.Collections.ObjectModel.ReadOnlyCollection(Of String)

      Get

        ' The keys are copied at call time, so providers added later do not appear in a collection
        ' already returned.
        Return New System.Collections.ObjectModel.ReadOnlyCollection(Of String)(_Providers.Keys.ToList)

      End Get

    End Property

  End Class
End Namespace
