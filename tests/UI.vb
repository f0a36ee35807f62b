<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's forms as a user would: controls found by name, buttons clicked, and the
''' modal dialogs that follow answered in order by a timer that ticks inside their message loops.
''' </summary>
Friend Module UI

    Function Find(Of T As Control)(owner As Control, name As String) As T
        Return CType(owner.Controls.Find(name, True)(0), T)
    End Function

    Private Function AllControls(owner As Control) As IEnumerable(Of Control)
        Return owner.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Sub Click(owner As Control, text As String)
        AllControls(owner).OfType(Of Button).First(Function(b) b.Text = text).PerformClick()
    End Sub

    ''' <summary>A reply that types text into a box of the dialog (its first one when unnamed) and clicks a button.</summary>
    Function Typing(text As String, button As String, Optional box As String = Nothing) As Action(Of Form)
        Return Sub(dlg)
                   Dim target = If(box Is Nothing, AllControls(dlg).OfType(Of TextBox).First(), Find(Of TextBox)(dlg, box))
                   target.Text = text
                   Click(dlg, button)
               End Sub
    End Function

    Function Reply(button As String) As Action(Of Form)
        Return Sub(dlg) Click(dlg, button)
    End Function

    ''' <summary>
    ''' Runs a user's action and answers the dialogs it opens with the replies, in order; returns
    ''' what each dialog showed: a message box its message (Mono keeps it in msgbox_text), any other
    ''' its title. A dialog beyond the replies is closed and still listed.
    ''' </summary>
    Function Run(action As Action, ParamArray replies() As Action(Of Form)) As List(Of String)
        Dim shown As New List(Of String)
        Dim pending As New Queue(Of Action(Of Form))(replies)
        Dim known As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim ticker As New Timer With {.Interval = 50}
        AddHandler ticker.Tick,
            Sub()
                For Each dlg In Application.OpenForms.Cast(Of Form).ToList()
                    If dlg.Visible AndAlso known.Add(dlg) Then
                        Dim message = dlg.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                        shown.Add(If(message Is Nothing, dlg.Text, CStr(message.GetValue(dlg))))
                        If pending.Count > 0 Then pending.Dequeue()(dlg) Else dlg.Close()
                        Exit For
                    End If
                Next
            End Sub
        ticker.Start()
        Try
            action()
        Finally
            ticker.Dispose()
        End Try
        Return shown
    End Function

End Module
