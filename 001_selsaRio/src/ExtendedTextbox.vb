''' <summary>
''' TextBox that filters typed characters per _KeyStrokes and can select all on focus or trim on
''' leave; Backspace, Enter and the Ctrl+C, Ctrl+V and Ctrl+X characters are never filtered.
''' </summary>
Public Class ExtendedTextbox
  Inherits TextBox

  ''' <summary>
  ''' Left at its default value, which is All, so OnKeyPress filters nothing until _KeyStrokes is
  ''' set to another option.
  ''' </summary>
  Private _meKeystrokeOption As KeystrokeOption
  Private _mbDecimalPoint As Boolean = True
  Private _mbHighlightText As Boolean = True
  Private _mbMinusSign As Boolean = True
  Private _mbThousandsSeparator As Boolean = True
  Private _mbTrimSpaces As Boolean = False
  ''' <summary>
  ''' Decimal separator, negative sign and group separator of the thread culture, read once in the
  ''' constructor. AllowNumbersOnly compares each typed character against them, so a culture change
  ''' after construction is not picked up.
  ''' </summary>
  Private mtDecimal As String
  Private mtMinus As String
  Private mtSeparator As String
  Private Const mtLOWER_A As String = "a"
  Private Const mtUPPER_A As String = "A"
  Private Const mtLOWER_Z As String = "z"
  Private Const mtUPPER_Z As String = "Z"
  Private Const mtZERO As String = "0"
  Private Const mtNINE As String = "9"
  Private Const mtDASH As String = "-"
  Private Const mtLEFT_PAREN As String = "("
  Private Const mtRIGHT_PAREN As String = ")"
  Private Const mtSPACE As String = " "
  ''' <summary>
  ''' Character codes that KeyPress delivers for these keys. Other control characters, such as
  ''' Ctrl+A or Ctrl+Z, are not listed here and go through the active filter, which rejects them
  ''' under every option except All.
  ''' </summary>
  Private Const miKEY_BACKSPACE As Integer = 8
  Private Const miKEY_ENTER As Integer = 13
  Private Const miKEY_CTRL_C As Integer = 3
  Private Const miKEY_CTRL_V As Integer = 22
  Private Const miKEY_CTRL_X As Integer = 24
  ''' <summary>
  ''' Set just before SendKeys re-sends a replacement character, so that the next AllowNumbersOnly
  ''' call accepts that character unchecked and clears the flag.
  ''' </summary>
  Private mbIgnoreKeystroke As Boolean = False
  ''' <summary>
  ''' Written in OnKeyDown and read in AllowNumbersOnly during the KeyPress that follows for the
  ''' same key. It tells which physical key produced the character.
  ''' </summary>
  Private meLastKeystroke As KeyPressed

  Public Enum KeystrokeOption
    All
    LettersOnly
    NumbersOnly
    NoSpecialChar
    PhoneChar
  End Enum

  ''' <summary>
  ''' Copies the current culture's number symbols into the fields. For a culture whose decimal
  ''' separator is ",", the numeric keypad decimal key is later turned into ",".
  ''' </summary>
  Public Sub New()
    Dim loConv As System.Globalization.CultureInfo
    Dim loFormat As System.Globalization.NumberFormatInfo

    loConv = _
      New System.Globalization.CultureInfo(System.Threading.Thread.CurrentThread.CurrentCulture.ToString())
    loFormat = loConv.NumberFormat

    mtDecimal = loFormat.NumberDecimalSeparator
    mtSeparator = loFormat.NumberGroupSeparator
    mtMinus = loFormat.NegativeSign

    loFormat = Nothing
    loConv = Nothing
  End Sub

  <ComponentModel.Description("Extension Property: Sets whether or not one decimal point is accepted when the _Keystrokes property is set to NumbersOnly")> _
  Public Property _DecimalPoint() As Boolean
    Get
      Return _mbDecimalPoint
    End Get
    Set(ByVal Value As Boolean)
      _mbDecimalPoint = Value
    End Set
  End Property

  <ComponentModel.Description("Extension Property: Sets whether or not text in the textbox is highlighted when the textbox receives the focus")> _
  Public Property _HighlightText() As Boolean
    Get
      Return _mbHighlightText
    End Get
    Set(ByVal Value As Boolean)
      _mbHighlightText = Value
    End Set
  End Property

  <ComponentModel.Description("Extension Property: Sets which subset of keystrokes is accepted by the textbox" & vbCrLf & vbCrLf & _
                              "All - all keystrokes like standard textbox" & vbCrLf & _
                              "LettersOnly - a-z, A-Z, space" & vbCrLf & _
                              "NumbersOnly - 0-9 plus minus sign, decimal point, thousands separator when allowed" & vbCrLf & _
                              "NoSpecialChar - a-z, A-Z, 0-9, space" & vbCrLf & _
                              "PhoneChar - 0-9, (), -, space")> _
  Public Property _KeyStrokes() As KeystrokeOption
    Get
      Return _meKeystrokeOption
    End Get
    Set(ByVal Value As KeystrokeOption)
      _meKeystrokeOption = Value
    End Set
  End Property

  <ComponentModel.Description("Extension Property: Sets whether or not one minus sign is accepted in the first character position when the _Keystrokes property is set to NumbersOnly")> _
  Public Property _MinusSign() As Boolean
    Get
      Return _mbMinusSign
    End Get
    Set(ByVal Value As Boolean)
      _mbMinusSign = Value
    End Set
  End Property

  <ComponentModel.Description("Extension Property: Sets whether or not thousands separators are accepted when the _Keystrokes property is set to NumbersOnly")> _
  Public Property _ThousandsSeparator() As Boolean
    Get
      Return _mbThousandsSeparator
    End Get
    Set(ByVal Value As Boolean)
      _mbThousandsSeparator = Value
    End Set
  End Property

  <ComponentModel.Description("Extension Property: Sets whether or not leading and trailing spaces are removed from the text when the textbox loses the focus")> _
  Public Property _TrimSpaces() As Boolean
    Get
      Return _mbTrimSpaces
    End Get
    Set(ByVal Value As Boolean)
      _mbTrimSpaces = Value
    End Set
  End Property

  ''' <summary>
  ''' With _HighlightText set, the whole text is selected. Otherwise any selection is cleared and
  ''' the caret moves to the end of the text.
  ''' </summary>
  Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
    MyBase.OnGotFocus(e)
    Select Case _mbHighlightText
      Case True
        Me.SelectionStart = 0
        Me.SelectionLength = Me.Text.Length
      Case Else
        Me.SelectionLength = 0
        Me.SelectionStart = Me.Text.Length
    End Select
  End Sub

  ''' <summary>
  ''' KeyCode names "decimal" (numeric keypad decimal key) and "space" are recorded. Every other key
  ''' resets the value to NothingSpecial, so an earlier special key cannot affect a later press.
  ''' </summary>
  Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
    Select Case e.KeyCode.ToString.ToLower
      Case "decimal"
        meLastKeystroke = KeyPressed.NumberPadDecimal
      Case "space"
        meLastKeystroke = KeyPressed.SpaceBar
      Case Else
        meLastKeystroke = KeyPressed.NothingSpecial
    End Select
    MyBase.OnKeyDown(e)
  End Sub

  ''' <summary>
  ''' Filters run before MyBase.OnKeyPress raises the KeyPress event. Subscribers therefore already
  ''' see Handled set to True for a rejected character.
  ''' </summary>
  Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Select Case Asc(e.KeyChar)
      ' Backspace (8), Enter (13) and Ctrl+C, Ctrl+V and Ctrl+X pass under every option so
      ' editing, form submission, copy, paste and cut keep working.
      Case miKEY_BACKSPACE, miKEY_ENTER, miKEY_CTRL_C, miKEY_CTRL_V, miKEY_CTRL_X
      Case Else
        Select Case _meKeystrokeOption
          ' No filtering: every character is accepted.
          Case KeystrokeOption.All

          Case KeystrokeOption.LettersOnly
            AllowLettersOnly(e)
          Case KeystrokeOption.NumbersOnly
            AllowNumbersOnly(e)
          Case KeystrokeOption.NoSpecialChar
            AllowNoSpecialChar(e)
          Case KeystrokeOption.PhoneChar
            AllowPhoneChar(e)
        End Select
    End Select
    MyBase.OnKeyPress(e)
  End Sub

  ''' <summary>
  ''' Trimming happens before MyBase.OnLeave, so Leave handlers see the trimmed text.
  ''' </summary>
  Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
    Select Case _mbTrimSpaces
      Case True
        MyBase.Text = MyBase.Text.Trim()
    End Select
    MyBase.OnLeave(e)
  End Sub

  ''' <summary>
  ''' Accepts only the ranges a-z and A-Z and the space. For example, "5" or "-" is refused with a
  ''' beep.
  ''' </summary>
  Private Sub AllowLettersOnly(ByVal e As System.Windows.Forms.KeyPressEventArgs)
    With e
      Select Case _
      (CStr(.KeyChar) >= mtLOWER_A And CStr(.KeyChar) <= mtLOWER_Z) _
      Or (CStr(.KeyChar) >= mtUPPER_A And CStr(.KeyChar) <= mtUPPER_Z) _
      Or CStr(.KeyChar) = mtSPACE

        Case True

        Case Else
          DumpKeystroke(e)
      End Select
    End With
  End Sub

  ''' <summary>
  ''' Example: with "," as the decimal separator, pressing the keypad decimal key sets ltChar to
  ''' ",". The original press is swallowed silently, and SendKeys sends ",". That new KeyPress sees
  ''' mbIgnoreKeystroke, clears it and is accepted with no checks.
  ''' </summary>
  Private Sub AllowNumbersOnly(ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Dim lbRejectKeystroke As Boolean
    Dim ltChar As String
    Dim lbLiteralChar As Boolean

    Select Case mbIgnoreKeystroke
      Case True
        mbIgnoreKeystroke = False
        Exit Sub
    End Select

    ltChar = e.KeyChar
    lbLiteralChar = False

    Select Case meLastKeystroke
      Case KeyPressed.NumberPadDecimal
        'hit the numberpad key for decimal
        ltChar = mtDecimal
        lbLiteralChar = True
      Case KeyPressed.SpaceBar
        'hit the spacebar for nbspace
        Select Case Asc(mtSeparator) = 160
          Case True
            ltChar = mtSeparator
            lbLiteralChar = True
        End Select
    End Select

    lbRejectKeystroke = False

    Select Case ltChar
      Case mtMinus
        Select Case _mbMinusSign
          Case True
            ' A minus is accepted only with the caret at position 0, and not before a minus that
            ' is already there.
            Select Case Me.SelectionStart > 0 Or (Me.SelectionLength = 0 And Me.Text.StartsWith(mtMinus))
              Case True
                lbRejectKeystroke = True
            End Select
          Case Else
            lbRejectKeystroke = True
        End Select

      Case mtDecimal
        Select Case _mbDecimalPoint
          Case True
            ' The whole text is searched, not just the part outside the selection. Typing a
            ' decimal separator over a selected "1.5" is therefore rejected.
            Select Case Me.Text.IndexOf(CChar(mtDecimal)) > -1
              Case True
                lbRejectKeystroke = True
              Case Else
                ' If the separator was typed directly rather than from the keypad, it is simply
                ' accepted, and nothing is re-sent.
                Select Case lbLiteralChar
                  Case True
                    'hit the numberpad key for decimal
                    DumpKeystroke(e, False)
                    mbIgnoreKeystroke = True
                    SendKeys.Send(mtDecimal)
                End Select
            End Select
          Case Else
            lbRejectKeystroke = True
        End Select

      ' Group separators are accepted at any position and any number of times. Only the
      ' spacebar-as-no-break-space case is swallowed and re-sent.
      Case mtSeparator
        Select Case _mbThousandsSeparator
          Case True
            Select Case lbLiteralChar
              Case True
                'hit the spacebar for nbspace
                DumpKeystroke(e, False)
                mbIgnoreKeystroke = True
                SendKeys.Send(mtSeparator)
            End Select
          Case Else
            lbRejectKeystroke = True
        End Select

      Case Else
        ' Any other character must be a digit 0-9. Without a keypad translation, a typed space is
        ' treated as this case.
        Select Case CStr(e.KeyChar) >= mtZERO And CStr(e.KeyChar) <= mtNINE
          Case False
            lbRejectKeystroke = True
        End Select
    End Select

    Select Case lbRejectKeystroke
      Case True
        DumpKeystroke(e)
    End Select
  End Sub

  ''' <summary>
  ''' Accepts letters a-z and A-Z, digits 0-9 and the space, and rejects punctuation and any other
  ''' character.
  ''' </summary>
  Private Sub AllowNoSpecialChar(ByVal e As System.Windows.Forms.KeyPressEventArgs)
    With e
      Select Case _
      (CStr(.KeyChar) >= mtLOWER_A And CStr(.KeyChar) <= mtLOWER_Z) _
      Or (CStr(.KeyChar) >= mtUPPER_A And CStr(.KeyChar) <= mtUPPER_Z) _
      Or (CStr(.KeyChar) >= mtZERO And CStr(.KeyChar) <= mtNINE) _
      Or CStr(.KeyChar) = mtSPACE

        Case True

        Case Else
          DumpKeystroke(e)
      End Select
    End With

  End Sub

  ''' <summary>
  ''' Accepts digits, "-", "(", ")" and the space. Nothing checks how many there are or where they
  ''' appear, so text such as ")(--" is allowed.
  ''' </summary>
  Private Sub AllowPhoneChar(ByVal e As System.Windows.Forms.KeyPressEventArgs)
    With e
      Select Case _
      (CStr(.KeyChar) >= mtZERO And CStr(.KeyChar) <= mtNINE) _
      Or (CStr(.KeyChar) = mtDASH) _
      Or (CStr(.KeyChar) = mtLEFT_PAREN) _
      Or (CStr(.KeyChar) = mtRIGHT_PAREN) _
      Or (CStr(.KeyChar) = mtSPACE)

        Case True

        Case Else
          DumpKeystroke(e)
      End Select
    End With

  End Sub

  ''' <summary>
  ''' Setting Handled stops the TextBox from inserting the character. Callers that pass False are
  ''' replacing the key rather than refusing it, so no beep sounds.
  ''' </summary>
  Private Sub DumpKeystroke(ByVal e As System.Windows.Forms.KeyPressEventArgs, Optional ByVal soundBeep As Boolean = True)
    e.Handled = True
    Select Case soundBeep
      Case True
        Beep()
    End Select
  End Sub


  ''' <summary>
  ''' Passes the kind of physical key from OnKeyDown to AllowNumbersOnly, where the KeyChar alone
  ''' cannot show it.
  ''' </summary>
  Private Enum KeyPressed
    NumberPadDecimal = 0
    SpaceBar
    NothingSpecial
  End Enum

End Class
