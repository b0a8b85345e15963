Imports System.Runtime.CompilerServices

''' <summary>
''' The one-argument Truncate that the entry adapters call on text they hand to the host.
''' </summary>
<HideModuleName()> _
Friend Module StringExtensions

  ''' <summary>
  ''' The longest text the host keeps in a comment.
  ''' </summary>
  Friend Const MaximumCommentLength As Integer = 255

  ''' <summary>
  ''' Cuts text to the host's comment length; Nothing stays Nothing.
  ''' </summary>
  <Extension()> _
  Friend Function Truncate(ByVal text As String) As String
    If text Is Nothing OrElse text.Length <= MaximumCommentLength Then Return text
    Return text.Substring(0, MaximumCommentLength)
  End Function

End Module
