' A text box control that shows, filters and reads back currency, percentage or plain numbers
' according to TextBoxStyle, using CurrentFormat, which is either CustomNumberFormat or a culture
' clone carrying DecimalPlaces. Text bindings send source values to the screen through FormatData,
' via TextBinding_Format, and send typed text back through TextBinding_Parse; these handlers are
' attached as bindings join DataBindings and detached as they leave. OnTextChanged sets a flag for
' the duration of TextChanged, so a binding that updates on every keystroke neither rewrites nor
' rejects the text being typed. OnValidating reformats the typed text, and FormatData reports
' unparsable input through SetError and removes it through ClearError, in the ways chosen by
' ErrorStyle. OnKeyPress can also drop keystrokes that cannot appear in a number of the current
' style.
Imports System.ComponentModel
Imports System.Globalization
Imports RALVELIX.Common

''' <summary>
''' Exposed to COM with a late-bound dispatch interface only, so COM clients call its members by
''' name.
''' </summary>
<System.Runtime.InteropServices.ComVisible(True)> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDispatch)> _
Public Class RalvelixTextBox

#Region "Member Variables"

    Private _AutoSelectOnFocus As Boolean = True
    ''' <summary>
    ''' Nothing means CurrentFormat falls back to DefaultNumberFormat; a set format is used as
    ''' given, so DecimalPlaces does not change its digit counts.
    ''' </summary>
    Private _CustomNumberFormatStyle As NumberFormatInfo
    ''' <summary>
    ''' Kept between 0 and 4 by the DecimalPlaces setter, and copied into the currency, number and
    ''' percent digit counts of DefaultNumberFormat.
    ''' </summary>
    Private _DecimalPlaces As Integer = 2
    ''' <summary>
    ''' Color.Empty stands for "not set", in which case ErrorBackColor returns
    ''' DefaultErrorBackColor.
    ''' </summary>
    Private _ErrorBackColor As Color = Color.Empty
    ''' <summary>
    ''' Message of the last SetError, read through ErrorMessage and emptied by ClearError.
    ''' </summary>
    Private _ErrorText As String = String.Empty
    Private _ErrorStyle As RalvelixTextBoxErrorStyles
    ''' <summary>
    ''' Back color saved by the first SetError that colors the control; Color.Empty means nothing is
    ''' saved, so ClearError restores only once.
    ''' </summary>
    Private _OriginalBackColor As Color = Color.Empty
    Private _SuppressInvalidInput As Boolean
    Private _PreventNegativeValue As Boolean
    Private _ReplaceEmptyStringWithZero As Boolean
    ''' <summary>
    ''' Chooses the FormatData branch, the OnKeyPress filter and the percent handling in
    ''' TextBinding_Parse; Standard leaves text unchanged.
    ''' </summary>
    Private _TextBoxStyle As RalvelixTextBoxStyle
    Private _UseFixedDecimal As Boolean
    ' Set while TextChanged is raised, when a binding that updates its source on every change
    ' writes the text being typed.
    Private _TextChanging As Boolean

#End Region

#Region "Events"

    Public Event AutoSelectOnFocusChanged As EventHandler

    Public Event CustomNumberFormatStyleChanged As EventHandler

    Public Event DecimalPlacesChanged As EventHandler

    Public Event ErrorBackColorChanged As EventHandler

    Public Event PreventNegativeValueChanged As EventHandler

    Public Event ReplaceEmptyStringWithZeroChanged As EventHandler

    Public Event SuppressInvalidInputChanged As EventHandler

    Public Event TextBoxStyleChanged As EventHandler

    Public Event UseFixedDecimalChanged As EventHandler

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The handlers go onto CollectionChanging, so they run while a binding is being added or
        ' removed, not after the collection has changed.
        AddHandler DataBindings.CollectionChanging, AddressOf DataBindings_CollectionChanged
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Only bindings of the Text property get the Format and Parse handlers; other bindings, and
    ''' actions other than Add and Remove, are left alone.
    ''' </summary>
    Private Sub DataBindings_CollectionChanged(ByVal sender As Object, ByVal e As CollectionChangeEventArgs)
        Dim dataBinding As Binding = TryCast(e.Element, Binding)
        If Not dataBinding Is Nothing Then
            If Not dataBinding.PropertyName = "Text" Then Return
            Select Case e.Action
                Case CollectionChangeAction.Add
                    AddHandler dataBinding.Format, AddressOf TextBinding_Format
                    AddHandler dataBinding.Parse, AddressOf TextBinding_Parse
                Case CollectionChangeAction.Remove
                    RemoveHandler dataBinding.Format, AddressOf TextBinding_Format
                    RemoveHandler dataBinding.Parse, AddressOf TextBinding_Parse
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Runs whenever a Text binding pushes a source value to the control, including the re-reads
    ''' done by RefreshDataBindings.
    ''' </summary>
    Private Sub TextBinding_Format(ByVal sender As Object, ByVal e As ConvertEventArgs)
        ' Only conversions to String are reformatted. The source's change that the text being
        ' typed made leaves that text as it is, caret included.
        If e.DesiredType Is GetType(String) Then e.Value = If(_TextChanging, Text, FormatData(e.Value))
    End Sub

    ''' <summary>
    ''' Reads the text back as the number that FormatData shows, currency symbol and separators
    ''' included. Text that is no number yet while it is typed leaves the source's value as it is.
    ''' </summary>
    Private Sub TextBinding_Parse(ByVal sender As Object, ByVal e As ConvertEventArgs)
        Dim text As String = TryCast(e.Value, String)
        Dim code As TypeCode = Type.GetTypeCode(e.DesiredType)
        ' Non-string input, or a target type outside the TypeCode range SByte through Decimal (the
        ' integer types, Single, Double and Decimal), passes through unchanged.
        If text Is Nothing OrElse code < TypeCode.SByte OrElse code > TypeCode.Decimal Then Return
        ' FormatData shows the percent symbol, so it is removed before parsing; with DecimalPlaces
        ' 2, the shown "12.50%" reads back as 12.5, the same number FormatData was given.
        If TextBoxStyle = RalvelixTextBoxStyle.Percentage Then text = text.Replace(CurrentFormat.PercentSymbol, String.Empty)
        Dim number As Decimal
        ' NumberStyles.Any accepts the currency symbol, group separators, parentheses and
        ' exponents, so under a culture using $ the currency text "$1,234.50" reads back as
        ' 1234.5.
        If Decimal.TryParse(text, NumberStyles.Any, CurrentFormat, number) Then
            ' Conversion to an integer type rounds to the nearest even integer, so 12.5 becomes 12
            ' for Int32, and a number outside the target's range throws OverflowException.
            e.Value = System.Convert.ChangeType(number, e.DesiredType, CurrentFormat)
        ElseIf _TextChanging Then
            Dim dataBinding As Binding = DirectCast(sender, Binding)
            Dim current As Object = dataBinding.BindingManagerBase.Current
            e.Value = TypeDescriptor.GetProperties(current).Find(dataBinding.BindingMemberInfo.BindingField, True).GetValue(current)
        End If
    End Sub

#End Region

#Region "Protected Methods"

    ''' <summary>
    ''' Undoes what SetError shows: it restores the saved back color, if one was saved, and empties
    ''' the message.
    ''' </summary>
    Protected Sub ClearError()
        _ErrorText = String.Empty
        If _OriginalBackColor <> Color.Empty Then
            BackColor = _OriginalBackColor
            _OriginalBackColor = Color.Empty
        End If

        ' RemoveAll drops every tooltip text held by the ToolTip component, including the one that
        ' SetError sets.
        ToolTip.RemoveAll()
    End Sub

    ''' <summary>
    ''' Builds the display text for a value that comes from a binding or from OnValidating, and as a
    ''' side effect sets or clears the error display. Unparsable input is returned unchanged after
    ''' SetError, so the user's text stays in the box. An override replaces both the formatting and
    ''' these error calls.
    ''' </summary>
    Protected Overridable Function FormatData(ByVal data As Object) As String
        Dim format As NumberFormatInfo = CurrentFormat
        ' Nothing, DBNull and the empty string all count as empty; the result is "0" with
        ' ReplaceEmptyStringWithZero, otherwise empty, in every style. This path neither sets nor
        ' clears the error, so an earlier error display remains.
        If data Is Nothing OrElse IsDBNull(data) OrElse (TypeOf data Is String AndAlso CStr(data) = String.Empty) Then
            If ReplaceEmptyStringWithZero Then Return "0"
            Return String.Empty
        End If

        ' ToString without a provider uses the thread's current culture, while the parsing below
        ' uses CurrentFormat.
        Dim value As String = data.ToString()

        Select Case TextBoxStyle
            Case RalvelixTextBoxStyle.Currency
                Dim formattedValue As String = value

                ' Only digit-only string input is shifted; text that already holds the decimal
                ' separator is parsed as typed, and non-string values are never shifted. With two
                ' decimal digits, "12345" becomes "123.45", "12" becomes ".12" and "5" becomes ".05".
                If UseFixedDecimal AndAlso TypeOf data Is String AndAlso Not value.Contains(format.CurrencyDecimalSeparator) Then
                    Dim valueLength As Integer = value.Length
                    If valueLength < format.NumberDecimalDigits + 1 Then
                        formattedValue = format.CurrencyDecimalSeparator & value.PadLeft(format.NumberDecimalDigits, "0"c)
                    Else
                        formattedValue = value.Insert(valueLength - format.NumberDecimalDigits, format.CurrencyDecimalSeparator)
                    End If
                End If

                Dim d As Decimal
                ' NumberStyles.Currency accepts the currency symbol, group separators and
                ' parentheses; with DecimalPlaces 2, under a culture using $, "1234.5" yields
                ' "$1,234.50".
                Dim success As Boolean = Decimal.TryParse(formattedValue.ToString(), NumberStyles.Currency, format, d)
                If Not success Then
                    SetError(String.Format(My.Application.Culture, My.Resources.ValueCannotBeConvertedToCurrencyMessage, value))
                    Return value
                Else
                    ClearError()
                    Return d.ToString("c", format)
                End If

            Case RalvelixTextBoxStyle.Percentage
                ' Stripping the symbol lets both "50" and "50%" read as 50. The value counts as
                ' percentage points, so it is divided by 100 before "P" multiplies it back, giving
                ' "50.00%" with DecimalPlaces 2 and the patterns set in DefaultNumberFormat.
                Dim valueWithoutSymbol As String = value.Replace(format.PercentSymbol, String.Empty)
                Dim d As Double
                Dim success As Boolean = Double.TryParse(valueWithoutSymbol, NumberStyles.Float, format, d)
                If Not success Then
                    SetError(String.Format(My.Application.Culture, My.Resources.ValueCannotBeConvertedToPercentMessage, value))
                    Return value
                Else
                    ClearError()
                    Return ((d / 100.0)).ToString("P", format)
                End If

            Case RalvelixTextBoxStyle.Numeric
                Dim d As Double
                ' Group separators are accepted but not written back: "G" prints a general form
                ' without grouping and ignores DecimalPlaces, so "1,234.50" becomes "1234.5".
                Dim success As Boolean = Double.TryParse(value, NumberStyles.Float Or NumberStyles.AllowThousands, format, d)
                If Not success Then
                    SetError(String.Format(My.Application.Culture, My.Resources.ValueCannotBeConvertedToNumberMessage, value))
                    Return value
                End If

                ClearError()
                Return d.ToString("G", format)

            ' The Standard style, and any other style value, shows the text unchanged and clears
            ' any error.
            Case Else
                ClearError()
                Return value

        End Select
    End Function

    ''' <summary>
    ''' Each On...Changed method replaces a null argument with EventArgs.Empty before raising its
    ''' event, so handlers never receive Nothing.
    ''' </summary>
    Protected Overridable Sub OnAutoSelectOnFocus(ByVal e As EventArgs)
        If e Is Nothing Then e = EventArgs.Empty

        RaiseEvent AutoSelectOnFocusChanged(Me, e)
    End Sub

    Protected Overridable Sub OnCustomNumberFormatStyleChanged(ByVal e As EventArgs)
        If e Is Nothing Then e = EventArgs.Empty

        RaiseEvent CustomNumberFormatStyleChanged(Me, e)
    End Sub

    Protected Overridable Sub OnDecimalPlacesChanged(ByVal e As EventArgs)
        If e Is Nothing Then e = EventArgs.Empty

        RaiseEvent DecimalPlacesChanged(Me, e)
        ' Re-reads every binding so the source value is formatted again with the new digit count.
        RefreshDataBindings()
    End Sub

    ''' <summary>
    ''' With AutoSelectOnFocus set, all text is selected here and again in OnGotFocus, so typing
    ''' replaces the whole value.
    ''' </summary>
    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        MyBase.OnEnter(e)

        If AutoSelectOnFocus Then SelectAll()
    End Sub

    Protected Overridable Sub OnErrorBackColorChanged(ByVal e As EventArgs)
        If e Is Nothing Then e = EventArgs.Empty

        RaiseEvent ErrorBackColorChanged(Me, e)
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        MyBase.OnGotFocus(e)
        If AutoSelectOnFocus Then SelectAll()
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' A null argument throws through ExceptionHelper instead of reaching the base handler.
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(KeyPressEventArgs))

        Dim key As Char = e.KeyChar
        ' Filtering applies only with SuppressInvalidInput in a non-Standard style, and digits and
        ' Backspace always pass. Any other character passes only if it equals, as a one-character
        ' string, one of the style's separators or symbols. Multi-character symbols therefore
        ' never match, and control keys other than Backspace are dropped.
        If SuppressInvalidInput AndAlso TextBoxStyle <> RalvelixTextBoxStyle.Standard AndAlso ((Not Char.IsDigit(key) AndAlso Not key = ControlChars.Back)) Then
            Dim format As NumberFormatInfo = CurrentFormat
            Dim keyString As String = key.ToString()
            ' PreventNegativeValue is checked first, because every style case below would
            ' otherwise let the negative sign through.
            If PreventNegativeValue AndAlso String.Equals(format.NegativeSign, keyString) Then
                ' Setting Handled and returning early keeps the character out of the text and
                ' skips the base KeyPress handling.
                e.Handled = True
                Return
            Else

                Select Case TextBoxStyle
                    Case RalvelixTextBoxStyle.Currency
                        If Not String.Equals(format.CurrencyDecimalSeparator, keyString) AndAlso Not String.Equals(format.CurrencyGroupSeparator, keyString) AndAlso Not String.Equals(format.CurrencySymbol, keyString) AndAlso Not String.Equals(format.NegativeSign, keyString) Then
                            e.Handled = True
                            Return
                        End If
                    Case RalvelixTextBoxStyle.Numeric
                        If Not String.Equals(format.NegativeSign, keyString) AndAlso Not String.Equals(format.NumberDecimalSeparator, keyString) AndAlso Not String.Equals(format.NumberGroupSeparator, keyString) Then
                            e.Handled = True
                            Return
                        End If
                    Case RalvelixTextBoxStyle.Percentage
                        If Not String.Equals(format.NegativeSign, keyString) AndAlso Not String.Equals(format.PercentDecimalSeparator, keyString) AndAlso Not String.Equals(format.PercentGroupSeparator, keyString) AndAlso Not String.Equals(format.PercentSymbol, keyString) Then
                            e.Handled = True
                            Return
                        End If
                End Select
            End If
        End If

        ' Accepted keys, and all keys when filtering is off, reach the base handler, which raises
        ' KeyPress.
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overridable Sub OnPreventNegativeValueChanged(ByVal e As EventArgs)
        If e Is Nothing Then e = EventArgs.Empty

        RaiseEvent PreventNegativeValueChanged(Me, e)
    End Sub

    Protected Overridable Sub OnReplaceEmptyStringWithZeroChanged(ByVal e As EventArgs)
        If e Is Nothing Then e = EventArgs.Empty

        RaiseEvent ReplaceEmptyStringWithZeroChanged(Me, e)
    End Sub

    Protected Overridable Sub OnSuppressInvalidInputChanged(ByVal e As EventArgs)
        If e Is Nothing Then e = EventArgs.Empty

        RaiseEvent SuppressInvalidInputChanged(Me, e)
    End Sub

    Protected Overridable Sub OnTextBoxStyleChanged(ByVal e As EventArgs)
        If e Is Nothing Then e = EventArgs.Empty

        RaiseEvent TextBoxStyleChanged(Me, e)
        ' Re-reads the bindings so the source is shown in the new style.
        RefreshDataBindings()
    End Sub

    Protected Overridable Sub OnUseFixedDecimalChanged(ByVal e As EventArgs)
        If e Is Nothing Then e = EventArgs.Empty

        RaiseEvent UseFixedDecimalChanged(Me, e)
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        ' The flag is on only while TextChanged handlers run, among them bindings that write their
        ' source on each change; TextBinding_Format and TextBinding_Parse read it to tell typing
        ' apart from other updates.
        _TextChanging = True
        Try
            MyBase.OnTextChanged(e)
        Finally
            _TextChanging = False
        End Try
    End Sub

    Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
        ' The text is reformatted before the base raises Validating, so Validating handlers and a
        ' binding that writes its source on validation both see the formatted text. Setting Text
        ' raises TextChanged, with the flag on, for bindings that update on each change.
        Text = FormatData(Text)
        MyBase.OnValidating(e)
    End Sub

    Protected Sub RefreshDataBindings()
        For Each dataBinding As Binding In DataBindings
            ' ReadValue pulls each binding's source value again, which runs TextBinding_Format for
            ' Text bindings; only the DecimalPlaces and TextBoxStyle handlers call this.
            dataBinding.ReadValue()
        Next
    End Sub

    ''' <summary>
    ''' Shows the message in each way whose flag is set in ErrorStyle, which works as a bit mask;
    ''' the message is stored even when no flag is set.
    ''' </summary>
    Protected Sub SetError(ByVal errorMessage As String)
        If errorMessage Is Nothing Then errorMessage = String.Empty

        _ErrorText = errorMessage

        If (ErrorStyle And RalvelixTextBoxErrorStyles.BackColor) = RalvelixTextBoxErrorStyles.BackColor Then
            ' The original color is saved only once, so a second error does not record the error
            ' color as the original.
            If _OriginalBackColor = Color.Empty Then _OriginalBackColor = BackColor
            BackColor = ErrorBackColor
        End If

        If (ErrorStyle And RalvelixTextBoxErrorStyles.MessageBox) = RalvelixTextBoxErrorStyles.MessageBox Then
            ' Because FormatData calls SetError, this modal box can open while a binding pushes a
            ' value, not only during validation.
            RalvelixMessageBox.Show(errorMessage, My.Resources.InputValidationText, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        If (ErrorStyle And RalvelixTextBoxErrorStyles.Tooltip) = RalvelixTextBoxErrorStyles.Tooltip Then
            Me.ToolTip.SetToolTip(Me, errorMessage)
        End If
    End Sub
#End Region

#Region "Public Properties"

    <DefaultValue(True)> _
    <Category("Behavior")> _
    Public Property AutoSelectOnFocus() As Boolean
        Get
            Return _AutoSelectOnFocus
        End Get
        Set(ByVal value As Boolean)
            If value = _AutoSelectOnFocus Then Return
            _AutoSelectOnFocus = value
            OnAutoSelectOnFocus(EventArgs.Empty)
        End Set
    End Property

    <Browsable(False)> _
    Public Overridable ReadOnly Property CurrentFormat() As NumberFormatInfo
        Get
            ' A custom format is returned as set, so DecimalPlaces and the percent patterns of
            ' DefaultNumberFormat do not apply to it.
            If CustomNumberFormat IsNot Nothing Then Return CustomNumberFormat
            Return DefaultNumberFormat
        End Get
    End Property

    <Browsable(False)> _
    Public Property CustomNumberFormat() As NumberFormatInfo
        Get
            Return _CustomNumberFormatStyle
        End Get
        Set(ByVal value As NumberFormatInfo)
            ' Compares by reference, so assigning another instance with the same settings still
            ' raises the event; this change does not re-read the bindings.
            If value Is _CustomNumberFormatStyle Then Return
            _CustomNumberFormatStyle = value
            OnCustomNumberFormatStyleChanged(EventArgs.Empty)
        End Set
    End Property

    <DefaultValue(2)> _
    <Category("Behavior")> _
    Public Property DecimalPlaces() As Integer
        Get
            Return _DecimalPlaces
        End Get
        Set(ByVal value As Integer)
            ' Values outside 0 to 4 throw through ExceptionHelper before the equality check.
            If value < 0 OrElse value > 4 Then
                ExceptionHelper.ThrowNumericArgumentOutOfRangeException("value", 0, 4)
            End If

            If value = _DecimalPlaces Then Return
            _DecimalPlaces = value
            OnDecimalPlacesChanged(EventArgs.Empty)
        End Set
    End Property

    Public Overridable ReadOnly Property DefaultErrorBackColor() As Color
        Get
            ' Returned by ErrorBackColor whenever no color of its own is set.
            Return Color.FromArgb(-360334)
        End Get
    End Property

    Public Overridable ReadOnly Property DefaultNumberFormat() As NumberFormatInfo
        Get
            ' A new clone is built on each read, from My.Application.Culture as it is at that
            ' moment; cloning gives a writable copy, since a culture's own NumberFormat may be
            ' read-only.
            Dim numberFormat As NumberFormatInfo = CType(My.Application.Culture.NumberFormat.Clone(), NumberFormatInfo)
            numberFormat.CurrencyDecimalDigits = DecimalPlaces
            numberFormat.NumberDecimalDigits = DecimalPlaces
            numberFormat.PercentDecimalDigits = DecimalPlaces
            ' Pattern 1 places the percent symbol directly after the number, with no space, for
            ' both signs, as in "12.50%" and "-12.50%"; this is the form TextBinding_Parse strips
            ' the symbol from.
            numberFormat.PercentNegativePattern = 1
            numberFormat.PercentPositivePattern = 1
            Return numberFormat
        End Get
    End Property

    Public Overridable Property ErrorBackColor() As Color
        Get

            ' Setting Color.Empty therefore restores the default error color.
            If _ErrorBackColor = Color.Empty Then Return DefaultErrorBackColor
            Return _ErrorBackColor
        End Get
        Set(ByVal value As Color)
            If value = Nothing Then value = Color.Empty
            If _ErrorBackColor = value Then Return
            _ErrorBackColor = value
            OnErrorBackColorChanged(EventArgs.Empty)
        End Set
    End Property

    Public ReadOnly Property ErrorMessage() As String
        Get
            Return _ErrorText
        End Get
    End Property

    Public Property ErrorStyle As RalvelixTextBoxErrorStyles
        Get
            Return _ErrorStyle
        End Get
        Set(ByVal value As RalvelixTextBoxErrorStyles)
            ' Raises no event and leaves an error already shown as it is; the new styles apply
            ' from the next SetError.
            _ErrorStyle = value
        End Set
    End Property

    <DefaultValue(False)> _
    <Category("Behavior")> _
    Public Property PreventNegativeValue() As Boolean
        Get
            Return _PreventNegativeValue
        End Get
        Set(ByVal value As Boolean)
            If value = _PreventNegativeValue Then Return
            _PreventNegativeValue = value
            OnPreventNegativeValueChanged(EventArgs.Empty)
        End Set
    End Property

    <DefaultValue(False)> _
    <Category("Behavior")> _
    Public Property ReplaceEmptyStringWithZero() As Boolean
        Get
            Return _ReplaceEmptyStringWithZero
        End Get
        Set(ByVal value As Boolean)
            If value = ReplaceEmptyStringWithZero Then Return
            _ReplaceEmptyStringWithZero = value
            OnReplaceEmptyStringWithZeroChanged(EventArgs.Empty)
        End Set
    End Property

    <DefaultValue(False)> _
    <Category("Behavior")> _
    Public Property SuppressInvalidInput() As Boolean
        Get
            Return _SuppressInvalidInput
        End Get
        Set(ByVal value As Boolean)
            If value = _SuppressInvalidInput Then Return
            _SuppressInvalidInput = value
            OnSuppressInvalidInputChanged(EventArgs.Empty)
        End Set
    End Property

    <DefaultValue(GetType(RalvelixTextBoxStyle), "Standard")> _
    <Category("Behavior")> _
    Public Property TextBoxStyle() As RalvelixTextBoxStyle
        Get
            Return _TextBoxStyle
        End Get
        Set(ByVal value As RalvelixTextBoxStyle)
            If value = _TextBoxStyle Then Return
            _TextBoxStyle = value
            OnTextBoxStyleChanged(EventArgs.Empty)
        End Set
    End Property

    <DefaultValue(False)> _
    <Category("Behavior")> _
    Public Property UseFixedDecimal() As Boolean
        Get
            Return _UseFixedDecimal
        End Get
        Set(ByVal value As Boolean)
            If value = _UseFixedDecimal Then Return
            _UseFixedDecimal = value
            OnUseFixedDecimalChanged(EventArgs.Empty)
        End Set
    End Property

#End Region

End Class
