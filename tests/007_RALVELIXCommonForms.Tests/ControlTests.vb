Imports System.ComponentModel
Imports System.Globalization
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data

Public Class ControlTests

    ''' <summary>
    ''' OnKeyPress is protected, so it is reached by reflection; True means the box let the key
    ''' through, because Handled stayed False.
    ''' </summary>
    Private Shared Function Press(ByVal box As RalvelixTextBox, ByVal key As Char) As Boolean
        Dim e As New KeyPressEventArgs(key)
        Dialogs.Raise(box, "OnKeyPress", e)
        Return Not e.Handled
    End Function

    ''' <summary>
    ''' Setting Text and then raising OnValidating acts as if the user typed the value and moved
    ''' focus away; the event's Cancel starts False.
    ''' </summary>
    Private Shared Sub Validate(ByVal box As RalvelixTextBox, ByVal text As String)
        box.Text = text
        Dialogs.Raise(box, "OnValidating", New CancelEventArgs())
    End Sub

    <Fact>
    Public Sub TheTextBoxStylesAcceptAndRejectKeys()
        ' The separator and sign are taken from the current culture, so the test holds under any
        ' culture; each check uses the first character of its string.
        Dim format = CultureInfo.CurrentCulture.NumberFormat
        ' With SuppressInvalidInput on, a rejected key is marked handled, which Press reports as
        ' False.
        Using box As New RalvelixTextBox With {.TextBoxStyle = RalvelixTextBoxStyle.Currency, .SuppressInvalidInput = True}
            Assert.True(Press(box, "7"c))
            Assert.True(Press(box, format.CurrencyDecimalSeparator(0)))
            Assert.True(Press(box, format.NegativeSign(0)))
            Assert.False(Press(box, "x"c))
            ' Once PreventNegativeValue is set, the minus sign is refused even in a style that
            ' took it a moment before.
            box.PreventNegativeValue = True
            Assert.False(Press(box, format.NegativeSign(0)))

            box.TextBoxStyle = RalvelixTextBoxStyle.Percentage
            Assert.True(Press(box, format.PercentSymbol(0)))
            Assert.False(Press(box, "x"c))

            ' Standard text, or input checks switched off, takes any key.
            box.TextBoxStyle = RalvelixTextBoxStyle.Standard
            Assert.True(Press(box, "x"c))
            box.TextBoxStyle = RalvelixTextBoxStyle.Numeric
            box.SuppressInvalidInput = False
            Assert.True(Press(box, "x"c))
        End Using
    End Sub

    <Fact>
    Public Sub TheTextBoxFormatsValuesAndShowsErrorsInTheChosenStyle()
        ' The error styles are flags joined with Or, so a bad value sets both the error back color
        ' and the tooltip.
        Using box As New RalvelixTextBox With {.TextBoxStyle = RalvelixTextBoxStyle.Currency,
                                                .ErrorStyle = RalvelixTextBoxErrorStyles.BackColor Or RalvelixTextBoxErrorStyles.Tooltip}
            ' The starting color is kept so the test can check that a valid value restores it
            ' after an error.
            Dim original = box.BackColor
            Validate(box, "12.5")
            ' A valid currency entry is rewritten with the "c" format of the box's CurrentFormat.
            Assert.Equal(12.5D.ToString("c", box.CurrentFormat), box.Text)

            Validate(box, "abc")
            Assert.Equal("The value 'abc' cannot be converted to a currency amount.", box.ErrorMessage)
            Assert.Equal(box.ErrorBackColor, box.BackColor)
            Assert.Equal(box.ErrorMessage, box.ToolTip.GetToolTip(box))

            box.TextBoxStyle = RalvelixTextBoxStyle.Percentage
            ' In Percentage style the typed 12.5 means 12.5 percent, held as 0.125 and shown with
            ' the "P" format; a valid value also clears the message and restores the color.
            Validate(box, "12.5")
            Assert.Equal(String.Empty, box.ErrorMessage)
            Assert.Equal(original, box.BackColor)
            Assert.Equal(0.125.ToString("P", box.CurrentFormat), box.Text)

            box.TextBoxStyle = RalvelixTextBoxStyle.Numeric
            Validate(box, "1x")
            Assert.Equal("The value '1x' cannot be converted to a number.", box.ErrorMessage)
        End Using
    End Sub

    <Fact>
    Public Sub AFixedDecimalCurrencyBoxReadsTypedDigitsAsCentsButShowsBoundAmountsWhole()
        Dim table As New DataTable()
        table.Columns.Add("Price", GetType(Decimal))
        table.Rows.Add(100D)
        Using form As New Form()
            Dim box As New RalvelixTextBox With {.TextBoxStyle = RalvelixTextBoxStyle.Currency, .UseFixedDecimal = True}
            ' Formatting is enabled on the binding, so the row's decimal passes through the box's
            ' formatting when shown and its parsing when written back.
            box.DataBindings.Add("Text", table, "Price", True)
            form.Controls.Add(box)
            ' Showing the form creates the handles, and only then does the binding push the row's
            ' value into the box.
            form.Show()
            ' The bound 100 shows as a whole 100 and is not scaled down to 1.00, although the box
            ' reads typed digits as cents.
            Assert.Equal(100D.ToString("c", box.CurrentFormat), box.Text)

            ' With UseFixedDecimal the last two typed digits are cents, so 12345 becomes 123.45,
            ' which is written back to the row and shown formatted.
            Validate(box, "12345")
            Assert.Equal(123.45D, table.Rows(0)("Price"))
            Assert.Equal(123.45D.ToString("c", box.CurrentFormat), box.Text)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheStatePickersListAndSelectStates()
        Using form As New Form()
            Dim states As New StateComboBox()
            Dim provinces As New RalvelixStateComboBox()
            form.Controls.Add(states)
            form.Controls.Add(provinces)
            form.Show()

            ' StateComboBox lists 52 items; with nothing picked, SelectedState gives State.Empty.
            Assert.Equal(52, states.Items.Count)
            Assert.Equal(State.Empty, states.SelectedState)
            Dim texas As New State(StateName.Texas)
            states.SelectedState = texas
            Assert.Equal(texas, states.SelectedState)
            Assert.Equal(states.Items.IndexOf(texas), states.SelectedIndex)

            ' The other picker starts with 51 long names, Alabama first; adding the provinces in
            ' short form raises the count to 64, 13 more, and "AB" sorts first.
            Assert.Equal(51, provinces.Items.Count)
            Assert.Equal("Alabama", provinces.Items(0))
            provinces.IncludeCanadianProvinces = True
            provinces.StateFormat = StateDisplayMode.Short
            Assert.Equal(64, provinces.Items.Count)
            Assert.Equal("AB", provinces.Items(0))
            provinces.SelectedItem = "TX"
            Assert.Equal("TX", provinces.Text)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheTabControlKeepsDisabledPagesFromBeingSelected()
        Using form As New Form()
            Dim tabs As New RalvelixTabControl With {.Dock = DockStyle.Fill}
            For Each title In {"General", "Prices", "Notes"}
                tabs.TabPages.Add(title)
            Next
            form.Controls.Add(tabs)
            form.Show()
            ' DoEvents lets the shown form finish layout, so GetTabRect returns the tabs' real
            ' rectangles.
            Application.DoEvents()

            tabs.DisablePage(1)
            Assert.False(tabs.TabPages(1).Enabled)
            ' Drawing into a bitmap runs the control's painting with a disabled page in place; the
            ' image itself is thrown away.
            Using bitmap As New Bitmap(tabs.Width, tabs.Height)
                tabs.DrawToBitmap(bitmap, New Rectangle(Point.Empty, tabs.Size))
            End Using

            ' These are the Windows message numbers for left mouse button down and up.
            Const WM_LBUTTONDOWN As Integer = &H201, WM_LBUTTONUP As Integer = &H202
            Dim clickTab = Sub(index As Integer)
                               Dim r = tabs.GetTabRect(index)
                               ' lParam packs y into the high word and x into the low word: for a
                               ' tab at Left 60, Width 50, Top 2, Height 20 the centre is (85,
                               ' 12), and (12 << 16) Or 85 gives 786517.
                               Dim lParam = New IntPtr((r.Top + r.Height \ 2) << 16 Or (r.Left + r.Width \ 2))
                               ' WndProc is protected, so the mouse messages are delivered by
                               ' reflection; a wParam of 1 marks the left button as held down.
                               Dialogs.Raise(tabs, "WndProc", Message.Create(tabs.Handle, WM_LBUTTONDOWN, New IntPtr(1), lParam))
                               Dialogs.Raise(tabs, "WndProc", Message.Create(tabs.Handle, WM_LBUTTONUP, IntPtr.Zero, lParam))
                           End Sub
            clickTab(1)
            ' The click on the disabled page is ignored and the selection stays on the first page.
            Assert.Equal(0, tabs.SelectedIndex)

            tabs.EnablePage(tabs.TabPages(1))
            clickTab(1)
            Assert.Equal(1, tabs.SelectedIndex)
            ' A page that does not belong to the control is refused with an ArgumentException.
            Assert.Throws(Of ArgumentException)(Sub() tabs.DisablePage(New TabPage()))
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheSelectionBrowserRaisesLookupAndClear()
        Using browser As New RalvelixSelectionBrowser()
            Dim raised As New List(Of String)
            AddHandler browser.LookupSelection, Sub(s, e) raised.Add("lookup")
            AddHandler browser.ClearSelection, Sub(s, e) raised.Add("clear")
            browser.btnLookupSelection.PerformClick()
            browser.btnClearSelection.PerformClick()
            ' The events are recorded in the order the buttons are clicked, lookup and then clear.
            Assert.Equal({"lookup", "clear"}, raised.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub TheAboutBoxShowsTheApplicationsInformation()
        Dim title As String = Nothing, name As String = Nothing, version As String = Nothing, description As String = Nothing
        ' The action is queued before ShowAsDialog, which blocks until the action clicks Close.
        Dialogs.WhenShown(Of AboutForm)(
            Sub(f)
                title = f.Text
                name = f.lblApplicationName.Text
                version = f.lblVersion.Text
                description = f.txtDescription.Text
                f.btnClose.PerformClick()
            End Sub)
        AboutForm.ShowAsDialog()
        ' The window's title is "About " followed by the text of the application-name label.
        Assert.Equal("About " & name, title)
        Assert.StartsWith("Version: ", version)
        Assert.NotEqual("Application description", description)
    End Sub

    <Fact>
    Public Sub TheEditControlManagerTracksTheFocusedBox()
        ' The class is marked obsolete as an error, so the test reaches it late bound.
        Dim manager As Object = Activator.CreateInstance(GetType(RalvelixTextBox).Assembly.GetType("RALVELIX.Common.Forms.EditControlManager"))
        Using box As New TextBox()
            ' manager is typed as Object, so this call and ActiveControl are bound at run time.
            manager.SetTrackingEnabled(box, True)
            Dim seen As New List(Of Object)
            ' A late-bound Object cannot take AddHandler, so the handler is attached through
            ' reflection; it records ActiveControl at each change.
            manager.GetType().GetEvent("ActiveControlChanged").AddEventHandler(manager, New EventHandler(Sub(s, e) seen.Add(manager.ActiveControl)))
            Dialogs.Raise(box, "OnGotFocus", EventArgs.Empty)
            Dialogs.Raise(box, "OnLostFocus", EventArgs.Empty)
            ' Gaining focus makes the box the active control and losing it clears it, so exactly
            ' two changes are seen.
            Assert.Equal(New Object() {box, Nothing}, seen.ToArray())
            Assert.Null(manager.ActiveControl)
        End Using
    End Sub

End Class
