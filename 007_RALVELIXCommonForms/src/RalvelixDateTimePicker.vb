Imports System.ComponentModel

''' <summary>
''' DateTimePicker whose Value can be empty (Nothing or DBNull), so it binds to nullable dates.
''' With ShowCheckBox an empty value is the unchecked box; without it the picker shows NullValue.
''' </summary>
Public Class RalvelixDateTimePicker
    Inherits DateTimePicker

    Private _CustomFormat As String
    Private _Format As DateTimePickerFormat = DateTimePickerFormat.Long
    Private _IsNull As Boolean
    Private _NullValue As String = String.Empty

    ''' <summary>
    ''' The text shown while the value is empty and no check box is shown.
    ''' </summary>
    <Category("Behavior"), DefaultValue("")> _
    Public Property NullValue() As String
        Get
            Return _NullValue
        End Get
        Set(ByVal value As String)
            _NullValue = If(value, String.Empty)
            If _IsNull Then ShowNullText()
        End Set
    End Property

    <Category("Appearance")> _
    Public Shadows Property Format() As DateTimePickerFormat
        Get
            Return _Format
        End Get
        Set(ByVal value As DateTimePickerFormat)
            _Format = value
            If Not _IsNull Then MyBase.Format = value
        End Set
    End Property

    <Category("Behavior"), DefaultValue(CStr(Nothing))> _
    Public Shadows Property CustomFormat() As String
        Get
            Return _CustomFormat
        End Get
        Set(ByVal value As String)
            _CustomFormat = value
            If Not _IsNull Then MyBase.CustomFormat = value
        End Set
    End Property

    ''' <summary>
    ''' The chosen date, or Nothing when the picker is empty (or its check box is cleared).
    ''' </summary>
    <Bindable(True), RefreshProperties(RefreshProperties.All)> _
    Public Shadows Property Value() As Object
        Get
            If _IsNull OrElse (ShowCheckBox AndAlso Not Checked) Then Return Nothing
            Return MyBase.Value
        End Get
        Set(ByVal value As Object)
            If value Is Nothing OrElse IsDBNull(value) Then
                _IsNull = True
                If ShowCheckBox Then
                    MyBase.Checked = False
                Else
                    ShowNullText()
                End If
                OnValueChanged(EventArgs.Empty)
            Else
                ShowDate()
                MyBase.Value = CDate(value)
                If ShowCheckBox Then MyBase.Checked = True
            End If
        End Set
    End Property

    Protected Overrides Sub OnCloseUp(ByVal eventargs As EventArgs)
        If _IsNull AndAlso Not ShowCheckBox Then
            ShowDate()
            OnValueChanged(EventArgs.Empty)
        End If
        MyBase.OnCloseUp(eventargs)
    End Sub

    ''' <summary>
    ''' Delete or Backspace empties the picker when it has no check box.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        If Not ShowCheckBox AndAlso (e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back) Then
            Value = Nothing
            e.Handled = True
        End If
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
        ' Checking the box ends the empty state; without a box a date picked from the calendar
        ' ends it in OnCloseUp.
        If _IsNull AndAlso ShowCheckBox AndAlso Checked Then _IsNull = False
        MyBase.OnValueChanged(eventargs)
    End Sub

    Private ReadOnly Property NullFormat() As String
        Get
            If _NullValue.Length = 0 Then Return " "
            Return "'" & _NullValue.Replace("'", "''") & "'"
        End Get
    End Property

    Private Sub ShowDate()
        _IsNull = False
        MyBase.CustomFormat = _CustomFormat
        MyBase.Format = _Format
    End Sub

    Private Sub ShowNullText()
        If ShowCheckBox Then Return
        MyBase.Format = DateTimePickerFormat.Custom
        MyBase.CustomFormat = NullFormat
    End Sub

End Class
