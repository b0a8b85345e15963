Imports System.Windows.Forms.VisualStyles

''' <summary>
''' The visual-style theme of one window class (for example "TAB"), drawn through the managed
''' VisualStyleRenderer. Parts and states are the theme's numbers for that class.
''' </summary>
Public NotInheritable Class ThemeData
    Implements IDisposable

    Private ReadOnly _ClassName As String
    Private _Closed As Boolean

    Public Sub New(ByVal handle As IntPtr, ByVal className As String)
        _ClassName = className
    End Sub

    Public Sub Close()
        _Closed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
    End Sub

    ''' <summary>
    ''' Draws the part in the given state; nothing is drawn when the theme is closed or the
    ''' element is not defined by the current visual style.
    ''' </summary>
    Public Sub DrawThemeBackground(ByVal graphics As Graphics, ByVal part As Integer, ByVal state As Integer, ByVal bounds As Rectangle)
        If _Closed OrElse Not VisualStyleRenderer.IsSupported Then Return
        Dim element As VisualStyleElement = VisualStyleElement.CreateElement(_ClassName, part, state)
        If Not VisualStyleRenderer.IsElementDefined(element) Then Return
        Dim renderer As New VisualStyleRenderer(element)
        renderer.DrawBackground(graphics, bounds)
    End Sub

    ''' <summary>
    ''' Paints the parent's background behind the control whose window handle is given.
    ''' </summary>
    Public Sub DrawThemeParentBackground(ByVal handle As IntPtr, ByVal graphics As Graphics, ByVal bounds As Rectangle)
        If _Closed OrElse Not VisualStyleRenderer.IsSupported Then Return
        Dim child As Control = Control.FromHandle(handle)
        If child Is Nothing Then Return
        Dim renderer As New VisualStyleRenderer(VisualStyleElement.Tab.Pane.Normal)
        renderer.DrawParentBackground(graphics, bounds, child)
    End Sub

End Class
