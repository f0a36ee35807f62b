''' <summary>
''' Opens one form with one ExtendedTextbox per KeystrokeOption, each labelled with its option and
''' trimming spaces on leave.
''' </summary>
Module Example

  <STAThread()> _
  Sub Main()
    Dim loForm As New Form
    Dim loBox As selsaRio.ExtendedTextbox
    Dim liTop As Integer = 12

    loForm.Text = "ExtendedTextbox Example"
    For Each leOption As selsaRio.ExtendedTextbox.KeystrokeOption In [Enum].GetValues(GetType(selsaRio.ExtendedTextbox.KeystrokeOption))
      loForm.Controls.Add(New Label With {.Text = leOption.ToString, .Location = New System.Drawing.Point(12, liTop + 3), .AutoSize = True})
      loBox = New selsaRio.ExtendedTextbox With {._KeyStrokes = leOption, ._TrimSpaces = True}
      loBox.Location = New System.Drawing.Point(120, liTop)
      loBox.Width = 160
      loForm.Controls.Add(loBox)
      liTop += 30
    Next
    loForm.ClientSize = New System.Drawing.Size(300, liTop + 6)
    Application.Run(loForm)
  End Sub

End Module
