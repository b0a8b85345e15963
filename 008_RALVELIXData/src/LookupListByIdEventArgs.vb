''' <summary>
''' Carries a lookup key of generic type K along with the arguments inherited from
''' LookupListEventArgs(Of D). The key is set once in the constructor and can only be read
''' afterwards, the same as in LookupByIdEventArgs.
''' </summary>
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="D", Justification:="Best practices dictate that Generic identifiers should be a single letter.")> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1715:IdentifiersShouldHaveCorrectPrefix", MessageId:="T", Justification:="T is already being used.")> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="K", Justification:="Best practices dictate that Generic identifiers should be a single letter.")> _
Public Class LookupListByIdEventArgs(Of K, D)
    Inherits LookupListEventArgs(Of D)

    ''' <summary>
    ''' Assigned only in the constructor; no member changes it later.
    ''' </summary>
    Private m_Key As K

    ''' <summary>
    ''' Initializes a new instance of the <see cref="LookupByIdEventArgs" /> class.
    ''' </summary>
    Public Sub New(ByVal key As K)
        MyBase.New()
        ' Stored without any check, so Nothing or a default value of K is passed through
        ' unchanged.
        Me.m_Key = key
    End Sub

    ''' <summary>
    ''' Gets or sets the key.
    ''' </summary>
    ''' <value>The key.</value>
    Public ReadOnly Property Key() As K
        Get
            Return Me.m_Key
        End Get
    End Property
End Class
