Imports Microsoft.Rms.AddInViews.UIExtension

''' <summary>
''' The buttons an add-in puts on the Tools menu of the POS view.
''' </summary>
Public Class FunctionMenuProvider
    Implements IFunctionMenuProvider

    ''' <summary>
    ''' Buttons keep the order in which they were added.
    ''' </summary>
    Private ReadOnly _ToolsMenuButtons As New List(Of IFunctionMenuButton)

    ''' <summary>
    ''' Builds a private button from the text, click action and visibility, registers it through the
    ''' other overload and returns it.
    ''' </summary>
    Public Function AddToolsMenuButton(ByVal text As String, ByVal onClick As Action, ByVal visible As Boolean) As IFunctionMenuButton
        Dim button As New FunctionMenuButton(text, onClick, visible)
        AddToolsMenuButton(button)
        Return button
    End Function

    Public Sub AddToolsMenuButton(ByVal button As IFunctionMenuButton)
        _ToolsMenuButtons.Add(button)
    End Sub

    Public ReadOnly Property ToolsMenuButtons() As IList(Of IFunctionMenuButton) Implements IFunctionMenuProvider.ToolsMenuButtons
        Get
            ' A read-only view over the live list, so the host can't change it but sees buttons
            ' added later.
            Return _ToolsMenuButtons.AsReadOnly()
        End Get
    End Property

    Private Class FunctionMenuButton
        Implements IFunctionMenuButton

        Private ReadOnly _Text As String
        Private ReadOnly _OnClick As Action
        Private ReadOnly _Visible As Boolean

        Public Sub New(ByVal text As String, ByVal onClick As Action, ByVal visible As Boolean)
            _Text = text
            _OnClick = onClick
            ' Visibility is fixed when the button is made; no member here changes it afterwards.
            _Visible = visible
        End Sub

        Public ReadOnly Property Text() As String Implements IFunctionMenuButton.Text
            Get
                Return _Text
            End Get
        End Property

        Public ReadOnly Property Visible() As Boolean Implements IFunctionMenuButton.Visible
            Get
                Return _Visible
            End Get
        End Property

        Public Sub Click() Implements IFunctionMenuButton.Click
            ' Runs the add-in's action on the caller's thread; any exception it throws reaches the
            ' host.
            _OnClick()
        End Sub
    End Class
End Class
