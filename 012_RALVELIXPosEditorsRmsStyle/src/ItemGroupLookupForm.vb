' A lookup form that only lets the user pick from a list. The constructor hides the copy, delete,
' new, properties and search buttons. Each Allow override returns False and ignores assignment, so
' these actions cannot be switched back on through the properties.
Imports System.ComponentModel

Public Class ItemGroupLookupForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The buttons are created in InitializeComponent, so hiding them has to follow that call.
        CopyButton.Visible = False
        DeleteButton.Visible = False
        NewButton.Visible = False
        PropertiesButton.Visible = False
        SearchButton.Visible = False
    End Sub

    ''' <summary>
    ''' Browsable(False) and EditorBrowsable(Never) hide the property from the designer grid and
    ''' IntelliSense. DefaultValue(False) matches the fixed getter, so the designer writes no value
    ''' for it.
    ''' </summary>
    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DefaultValue(False)> Public Overrides Property AllowCopy() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            'do nothing
        End Set
    End Property

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DefaultValue(False)> Public Overrides Property AllowDelete() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            'Do nothing
        End Set
    End Property

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DefaultValue(False)> Public Overrides Property AllowEdit() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            'Do nothing
        End Set
    End Property

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DefaultValue(False)> Public Overrides Property AllowNew() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            'Do nothing
        End Set
    End Property

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DefaultValue(False)> Public Overrides Property AllowSearch() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            'Do nothing
        End Set
    End Property

End Class
