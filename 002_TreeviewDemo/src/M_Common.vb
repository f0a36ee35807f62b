''' <summary>
''' Globals and helpers shared by the forms and classes of Treeview Demo.
''' </summary>
Public Module M_Common
	' gtPOBox01 / gtPOBox02 carry a folder / file path into F_Rename and F_Delete, and a new
	' name back out.
	Public gtPOBox01 As String = ""
	Public gtPOBox02 As String = ""
	Public gtMsg As String = ""
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Public Function AddChar(ByVal Text As String, ByVal Character As String) As String
		' When Text already ends with Character it comes back unchanged, so repeated calls add the
		' character once: AddChar("C:\Temp", "\") and AddChar("C:\Temp\", "\") both give
		' "C:\Temp\".
		If Text.EndsWith(Character) Then Return Text
		Return Text & Character
	End Function
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Public Function RemoveTrailingChar(ByVal Text As String, ByVal Character As String) As String
		' Only one trailing occurrence is cut, Character.Length characters long, so a
		' multi-character suffix works and "C:\Temp\\" with "\" loses just its last backslash.
		If Text.EndsWith(Character) Then Return Text.Substring(0, Text.Length - Character.Length)
		Return Text
	End Function
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Public Function FilenameFromPath(ByVal FilePath As String) As String
		Return System.IO.Path.GetFileName(FilePath)
	End Function
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Public Function FolderFromPath(ByVal FilePath As String, ByVal Separator As String) As String
		' LastIndexOf cuts at the final separator: "C:\a\b.txt" with "\" finds index 4 and returns
		' "C:\a". A top-level path "C:\x" gives "C:" without its separator, and a path with no
		' separator gives "".
		Dim lt_i As Integer = FilePath.LastIndexOf(Separator)
		If lt_i < 0 Then Return ""
		Return FilePath.Substring(0, lt_i)
	End Function
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Public Function ValidFilename(ByVal Name As String, ByVal ShowMessage As Boolean, ByVal What As String, ByVal Title As String) As Boolean
		' The characters a Windows file or folder name may not hold.
		Const lt_ILLEGAL As String = "\/:*?""<>|"
		' IndexOfAny is -1 when none of the nine characters of lt_ILLEGAL occur, so the name
		' passes at once. A name free of them passes without a message.
		If Name.IndexOfAny(lt_ILLEGAL.ToCharArray) < 0 Then Return True
		If ShowMessage Then
			MessageBox.Show(What & " may not contain any of these characters: " & lt_ILLEGAL, Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		End If
		Return False
	End Function
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Public Function ByteUnits(ByVal Bytes As Long, ByVal Decimals As Integer) As String
		Dim lt_units() As String = {"B", "KB", "MB", "GB", "TB"}
		Dim lt_value As Double = Bytes
		Dim lt_i As Integer = 0
		' Divides by 1024 until the value drops below 1024 or the unit reaches TB, the last index,
		' so larger sizes stay in TB: 1536 bytes is 1.5 KB and 5,242,880 is 5.0 MB with one
		' decimal.
		Do While lt_value >= 1024 AndAlso lt_i < lt_units.GetUpperBound(0)
			lt_value /= 1024
			lt_i += 1
		Loop
		' Below 1024 the Long itself is printed, with no decimals whatever Decimals says: 512
		' gives "512 B". The "F" format further on uses the current culture's decimal separator.
		If lt_i = 0 Then Return Bytes & " " & lt_units(0)
		Return lt_value.ToString("F" & Decimals) & " " & lt_units(lt_i)
	End Function
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Public Sub DisplayOops(ByVal Message As String, ByVal Critical As Boolean, ByVal Title As String)
		If Title Is Nothing Then Title = "Oops"
		' Critical picks the error icon, otherwise the exclamation icon; a Nothing title became
		' "Oops" above, while an empty title is kept.
		MessageBox.Show(Message, Title, MessageBoxButtons.OK, If(Critical, MessageBoxIcon.Error, MessageBoxIcon.Exclamation))
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Public Function NewName(ByVal Prompt As String, ByVal Title As String) As String
		Dim lt_name As String
		' ValidFilename shows its own message on a bad name, and the loop then prompts again, so
		' the user keeps correcting until a valid name or an empty reply ends it.
		Do
			lt_name = InputBox(Prompt, Title)
			' An empty name means the user cancelled.
			If lt_name.Length <= 0 Then Return ""
		Loop Until ValidFilename(lt_name, True, "A name", Title)
		Return lt_name
	End Function
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Public Sub TurnOnHourglass()
		' TurnOnArrow sets Cursor.Current back to the default; the two are meant to bracket slow
		' work.
		Cursor.Current = Cursors.WaitCursor
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Public Sub TurnOnArrow()
		Cursor.Current = Cursors.Default
	End Sub
End Module
