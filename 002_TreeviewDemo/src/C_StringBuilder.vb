''' <summary>
''' Wraps a System.Text.StringBuilder. AppendText adds text, ClearText empties it by setting Length
''' to zero, and FullText returns the whole text. The second constructor seeds it with
''' InitialString.
''' </summary>
Public Class C_StringBuilder
    Private _sb As System.Text.StringBuilder

    Public Sub New()
        _sb = New System.Text.StringBuilder()
        _sb.Length = 0
    End Sub


    Public Sub New(InitialString As String)
        _sb = New System.Text.StringBuilder()
        _sb.Length = 0
        _sb.Append(InitialString)
    End Sub


    Public Sub AppendText(Text As String)
        _sb.Append(Text)
    End Sub


    Public Sub ClearText()
        _sb.Length = 0
    End Sub


    Public ReadOnly Property FullText As String
        Get
            Return _sb.ToString
        End Get
    End Property


End Class
