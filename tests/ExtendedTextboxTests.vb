Imports System.Globalization
Imports selsaRio
Imports KeystrokeOption = selsaRio.ExtendedTextbox.KeystrokeOption

''' <summary>
''' ExtendedTextbox's jobs: keystroke filters, focus highlight and trim on leave, in a shown form.
''' </summary>
Public Class ExtendedTextboxTests
    Implements IDisposable

    ''' <summary>
    ''' Every box made by NewBox is added to this form, so disposing it in Dispose disposes the
    ''' boxes as well; xUnit builds a new instance per test, so each test starts with an empty form.
    ''' </summary>
    Private ReadOnly host As New Form

    ''' <summary>
    ''' Calls the box's own overrides as WinForms does for one keystroke, key down then key press,
    ''' and lets an accepted printable character into the text as TextBox does.
    ''' </summary>
    Private Class Box
        Inherits ExtendedTextbox

        ''' <summary>
        ''' True means the box's OnKeyPress left Handled False. Characters below 32, such as
        ''' backspace (8) or Ctrl+C (3), count as accepted but never reach Text; a printable one
        ''' replaces the selection at the caret.
        ''' </summary>
        Public Function Press(key As Keys, ch As Char) As Boolean
            OnKeyDown(New KeyEventArgs(key))
            Dim e As New KeyPressEventArgs(ch)
            OnKeyPress(e)
            If Not e.Handled AndAlso AscW(ch) >= 32 Then SelectedText = ch
            Return Not e.Handled
        End Function

        Public Function Type(text As String) As String
            For Each ch In text
                ' Only a space gets a real key code; every other character goes with Keys.None, so
                ' the filters are driven by the KeyPress character.
                Press(If(ch = " "c, Keys.Space, Keys.None), ch)
            Next
            Return Me.Text
        End Function
    End Class

    ''' <summary>A box made under a culture, which fixes its separators, and shown with the focus.</summary>
    Private Function NewBox(keystrokes As KeystrokeOption, Optional culture As String = "en-US") As Box
        Dim previous = Threading.Thread.CurrentThread.CurrentCulture
        ' The culture is switched just around construction and restored in Finally, so a failing
        ' constructor cannot leave the thread's culture changed for later tests.
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(culture)
        Dim made As Box
        Try
            made = New Box With {._KeyStrokes = keystrokes}
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = previous
        End Try
        made.Top = host.Controls.Count * 30
        host.Controls.Add(made)
        ' The form is shown before Focus because an invisible control cannot take focus, and the
        ' focus events are what the highlight and trim tests rely on.
        host.Show()
        made.Focus()
        Return made
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        host.Dispose()
    End Sub

    <Theory>
    <InlineData(KeystrokeOption.All, "aZ 09-()!.", "")>
    <InlineData(KeystrokeOption.LettersOnly, "aZ ", "09-()!.")>
    <InlineData(KeystrokeOption.NoSpecialChar, "aZ 09", "-()!.")>
    <InlineData(KeystrokeOption.PhoneChar, "09-() ", "aZ!.")>
    Public Sub EachOptionAcceptsItsCharactersAndAlwaysBackspaceEnterCopyPasteAndCutAndRaisesTheKeyEvents(keystrokes As KeystrokeOption, accepted As String, refused As String)
        Dim box = NewBox(keystrokes)
        Dim keyDowns = 0, keyPresses = 0
        AddHandler box.KeyDown, Sub() keyDowns += 1
        AddHandler box.KeyPress, Sub() keyPresses += 1
        For Each ch In accepted
            Assert.True(box.Press(Keys.None, ch), "accepts " & ch)
        Next
        For Each ch In refused
            Assert.False(box.Press(Keys.None, ch), "refuses " & ch)
        Next
        Assert.True(box.Press(Keys.Back, ChrW(8)))
        Assert.True(box.Press(Keys.Enter, ChrW(13)))
        Assert.True(box.Press(Keys.Control Or Keys.C, ChrW(3)))
        Assert.True(box.Press(Keys.Control Or Keys.V, ChrW(22)))
        Assert.True(box.Press(Keys.Control Or Keys.X, ChrW(24)))
        ' Refused characters still raise both events, so each count is every press: for
        ' LettersOnly that is 3 + 7 + 5 = 15.
        Assert.Equal({accepted.Length + refused.Length + 5, accepted.Length + refused.Length + 5}, {keyDowns, keyPresses})
    End Sub

    <Fact>
    Public Sub NumbersOnly_DigitsALeadingMinusOneDecimalAndSeparatorsAsTheFlagsAllow()
        ' Traced: the leading "-" passes, the second "-" is refused, "," and the digits pass, "a"
        ' is refused, the first "." passes and the second is refused, leaving "-1,234.5".
        Assert.Equal("-1,234.5", NewBox(KeystrokeOption.NumbersOnly).Type("-1-,23a4.5."))
        Dim strict = NewBox(KeystrokeOption.NumbersOnly)
        strict._MinusSign = False
        strict._DecimalPoint = False
        strict._ThousandsSeparator = False
        ' With all three flags off only digits pass: "-1.2," keeps "12".
        Assert.Equal("12", strict.Type("-1.2,"))
    End Sub

    <Fact>
    Public Sub NumbersOnly_NumberPadDecimalTypesTheCulturesSeparator()
        Dim box = NewBox(KeystrokeOption.NumbersOnly, "fr-FR")
        box.Type("3")
        ' The press itself is refused, yet "," arrives after Press returns, so the loop pumps
        ' messages for up to five seconds; the second press is refused once a separator is in the
        ' text.
        Assert.False(box.Press(Keys.Decimal, "."c))
        Dim until = Date.Now.AddSeconds(5)
        Do While box.Text = "3" AndAlso Date.Now < until
            Application.DoEvents()
        Loop
        Assert.Equal("3,", box.Text)
        Assert.False(box.Press(Keys.Decimal, "."c))
    End Sub

    <Fact>
    Public Sub Focus_SelectsAllTextOrPutsTheCaretAfterIt()
        Dim highlight = NewBox(KeystrokeOption.All)
        Dim caret = NewBox(KeystrokeOption.All)
        caret._HighlightText = False
        highlight.Text = "abc"
        caret.Text = "wxyz"
        highlight.Focus()
        ' Highlighting selects all three characters from 0, while the box with _HighlightText off
        ' puts the caret after "wxyz" at 4 with nothing selected.
        Assert.Equal({0, 3}, {highlight.SelectionStart, highlight.SelectionLength})
        caret.Focus()
        Assert.Equal({4, 0}, {caret.SelectionStart, caret.SelectionLength})
    End Sub

    <Fact>
    Public Sub Leave_TrimsSpacesOnlyWhenAsked()
        Dim trim = NewBox(KeystrokeOption.All)
        Dim keep = NewBox(KeystrokeOption.All)
        trim._TrimSpaces = True
        Dim leftWith As String = Nothing
        ' leftWith captures Text when Leave is raised; "a b" there shows the trim is done before
        ' Leave handlers run.
        AddHandler trim.Leave, Sub() leftWith = trim.Text
        trim.Text = "  a b  "
        keep.Text = "  c  "
        trim.Focus()
        keep.Focus()
        Assert.Equal("a b", trim.Text)
        Assert.Equal("a b", leftWith)
        ' Moving focus back makes keep leave too, and since its _TrimSpaces was never set its
        ' spaces stay.
        trim.Focus()
        Assert.Equal("  c  ", keep.Text)
    End Sub

End Class
