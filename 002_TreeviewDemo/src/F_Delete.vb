''' <summary>
''' Dialog that starts with gtPOBox02 in txtDeletePath and closes with a DialogResult for the caller
''' to test: OK from btnOK, Ignore from btnDeleteAll, Cancel from btnCancel. Each button sets
''' DialogResult before Close, so the caller sees the choice.
''' </summary>
Public Class F_Delete

    Private Sub F_Delete_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        txtDeletePath.Text = gtPOBox02
        txtDeletePath.Focus()
    End Sub


    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub btnDeleteAll_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteAll.Click
        Me.DialogResult = Windows.Forms.DialogResult.Ignore
        Me.Close()

    End Sub


    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub
End Class
