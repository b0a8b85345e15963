Imports System.Drawing
Imports Microsoft.Rms.AddInViews.UIExtension

''' <summary>
''' The items an add-in puts on the Settings menu of the Manager view.
''' </summary>
Public Class ManagerViewMenuProvider
    Implements IManagerViewMenuProvider

    ''' <summary>
    ''' Items keep the order in which they were added; submenus hang off each item, not this list.
    ''' </summary>
    Private ReadOnly _SettingsMenuItems As New List(Of IManagerViewMenuItem)

    ''' <summary>
    ''' Builds a private item, registers it through the other overload and returns it; the returned
    ''' item can also be passed in another item's submenus.
    ''' </summary>
    Public Function AddSettingsMenuItem(ByVal text As String, ByVal menuKey As String, ByVal image As Image, ByVal onClick As Action, ByVal submenus As IEnumerable(Of IManagerViewMenuItem)) As IManagerViewMenuItem
        Dim menuItem As New ManagerViewMenuItem(text, menuKey, image, onClick, submenus)
        AddSettingsMenuItem(menuItem)
        Return menuItem
    End Function

    Public Sub AddSettingsMenuItem(ByVal menuItem As IManagerViewMenuItem)
        _SettingsMenuItems.Add(menuItem)
    End Sub

    Public ReadOnly Property SettingsMenuItems() As IList(Of IManagerViewMenuItem) Implements IManagerViewMenuProvider.SettingsMenuItems
        Get
            ' A read-only view over the live list: the host sees later additions but can't add or
            ' remove items itself.
            Return _SettingsMenuItems.AsReadOnly()
        End Get
    End Property

    Private Class ManagerViewMenuItem
        Implements IManagerViewMenuItem

        Private ReadOnly _Text As String
        Private ReadOnly _MenuKey As String
        ''' <summary>
        ''' The image is held as given; this class never disposes it.
        ''' </summary>
        Private ReadOnly _Image As Image
        Private ReadOnly _OnClick As Action
        ''' <summary>
        ''' Submenus are kept as the sequence passed in, not copied, so a list given here and
        ''' changed later changes what the host sees.
        ''' </summary>
        Private ReadOnly _Submenus As IEnumerable(Of IManagerViewMenuItem)

        Public Sub New(ByVal text As String, ByVal menuKey As String, ByVal image As Image, ByVal onClick As Action, ByVal submenus As IEnumerable(Of IManagerViewMenuItem))
            _Text = text
            _MenuKey = menuKey
            _Image = image
            _OnClick = onClick
            ' A missing submenu sequence becomes an empty one, so Submenus never returns Nothing
            ' and the host can enumerate it without a check.
            _Submenus = If(submenus, Enumerable.Empty(Of IManagerViewMenuItem)())
        End Sub

        Public ReadOnly Property Text() As String Implements IManagerViewMenuItem.Text
            Get
                Return _Text
            End Get
        End Property

        Public ReadOnly Property MenuKey() As String Implements IManagerViewMenuItem.MenuKey
            Get
                Return _MenuKey
            End Get
        End Property

        Public ReadOnly Property Submenus() As IEnumerable(Of IManagerViewMenuItem) Implements IManagerViewMenuItem.Submenus
            Get
                Return _Submenus
            End Get
        End Property

        ''' <summary>
        ''' An item without a click action (one that only opens its submenus) does nothing.
        ''' </summary>
        Public Sub Click() Implements IManagerViewMenuItem.Click
            If _OnClick IsNot Nothing Then _OnClick()
        End Sub
    End Class
End Class
