' Implements a folder browser: a tree of drives and folders (tvwLocalFolders) drives a file list
' (lvwLocalFiles) and a path label (lblLocalPath), and the buttons add, rename, delete and refresh
' against that selection. The tree is filled lazily, one level ahead of what is shown, so that
' expand marks appear before a node is opened. The item and node Tag values hold full paths, and
' every operation reads its target from them or from the label. Values are handed to and from the
' F_Rename and F_Delete dialogs through the shared gtPOBox01 and gtPOBox02 fields.
Imports System.IO
Imports Treeview_Demo.M_Common

Public Class F_Treeview_Demo
	' Flags
	Private fbIgnoreClick As Boolean = False
	''' <summary>
	''' The first Activated event comes during startup, while Load is still filling the tree; this
	''' flag lets that one event pass without work.
	''' </summary>
	Private fbLoadingForm As Boolean = True
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	' Event Procedures
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 

	Private Sub F_Treeview_Demo_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		If fbLoadingForm Then
			fbLoadingForm = False
		Else
			Try
				' On later activations, such as after a rename or delete dialog closes, the file
				' list is reloaded so it shows changes made meanwhile. With no node selected, the
				' call fails and the error is swallowed.
				ListLocalFiles(CStr(tvwLocalFolders.SelectedNode.Tag))
			Catch ex As Exception
			End Try
		End If
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Private Sub F_Treeview_Demo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		TurnOnHourglass()
		' - - -
		ListRootNodes()
		' - - - - - - 		
		TurnOnArrow()
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Private Sub btnLocalAddDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocalAddDir.Click
		' - - -
		Dim lt_msg As String
		' - - - - - - 
		' Vaildate: Path selected?
		If lblLocalPath.Text.Length <= 0 Then
			Beep()
			lblLocalPath.Focus()
			Exit Sub
		End If
		' - - - - - - 
		' Get new folder name and validate 
		With New C_StringBuilder
			.AppendText("Enter a folder name to add to the current path") : .AppendText(vbCrLf)
			.AppendText(vbCrLf)
			.AppendText("Current path:") : .AppendText(vbCrLf)
			.AppendText(lblLocalPath.Text)
			' An empty result from NewName ends the add without creating anything.
			Dim lt_new_name As String = NewName(.FullText, "Add Dir")
			If lt_new_name.Length <= 0 Then Exit Sub
			' - - -
			.ClearText()
			' The full target path is the current folder, with the separator from AddChar,
			' followed by the typed name.
			.AppendText(AddChar(lblLocalPath.Text, Path.DirectorySeparatorChar))
			.AppendText(lt_new_name)
			lt_new_name = .FullText
			' - - - - - - 
			' Check if folder already exists
			With New C_FolderExists(lt_new_name)
				If .FolderExists Then
					lt_msg = "That folder already exists"
					DisplayOops(lt_msg, False, Nothing)
					lblLocalPath.Focus()
					Exit Sub
				End If
				' - - - - - - 
				' Make folder
				If Not .CreatePath Then
					lt_msg = .CreatePathError
					DisplayOops(lt_msg, False, "Error")
					lblLocalPath.Focus()
					Exit Sub
				End If
			End With
		End With
		' - - - - - - - - - - - - - - - - - - - - - - 
		TurnOnHourglass()
		' - - - 
		' Refresh selected folder with new folder
		RefreshLocalFolders(tvwLocalFolders.SelectedNode, CStr(tvwLocalFolders.SelectedNode.Tag), tvwLocalFolders.SelectedNode.IsExpanded)
		' - - - - - - 
		TurnOnArrow()
		lblLocalPath.Focus()
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Private Sub btnLocalRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocalRename.Click
		' - - -
		Dim lt_path_arr() As String
		Dim lt_i As Integer
		' - - - - - - 
		' Vaildate: Path selected?
		If lblLocalPath.Text.Length <= 0 Then
			Beep()
			lblLocalPath.Focus()
			Exit Sub
		End If
		' - - - - - - 
		If lvwLocalFiles.SelectedItems.Count > 0 Then
			' - - -
			' Rename file(s)
			' - - -
			' Get file(s) path(s)
			gtPOBox01 = ""
			' Paths are copied out of SelectedItems first, because each rename relists the view
			' and the live selection would no longer match.
			ReDim lt_path_arr(lvwLocalFiles.SelectedItems.Count - 1)
			For lt_i = 0 To lt_path_arr.GetUpperBound(0)
				lt_path_arr(lt_i) = CStr(lvwLocalFiles.SelectedItems(lt_i).Tag)
			Next
			' - - -
			For lt_i = 0 To lt_path_arr.GetUpperBound(0)
				' gtPOBox02 carries the file path into F_Rename. After OK, the same field is read
				' as the new name, so the dialog leaves the name there.
				gtPOBox02 = lt_path_arr(lt_i)
				With New F_Rename
					Select Case .ShowDialog()
						Case DialogResult.OK
							Try
								' RenameLocalFile rethrows failures as ApplicationException. The
								' first failure shows its message and abandons the remaining
								' files.
								RenameLocalFile(lt_path_arr(lt_i), gtPOBox02)
							Catch ex As Exception
								DisplayOops(ex.Message, False, "Error")
								lblLocalPath.Focus()
								Exit Sub
							End Try
						Case DialogResult.Ignore
							' Skip this file
						Case DialogResult.Cancel
							lblLocalPath.Focus()
							Exit Sub
					End Select
				End With
			Next
			' - - -
			ReDim lt_path_arr(-1)
		End If
		' - - - - 
		If lblLocalPath.Text.Length > 3 Then 
			' Path is not root
			gtPOBox02 = ""
			' gtPOBox01 carries the folder path into F_Rename, and after OK it holds the new name
			' passed to RenameLocalFolder.
			gtPOBox01 = CStr(tvwLocalFolders.SelectedNode.Tag)
			' - - -
			' Rename folder
			With New F_Rename
				If .ShowDialog() = Windows.Forms.DialogResult.OK Then
					RenameLocalFolder(gtPOBox01)
				End If
			End With
		End If
		lblLocalPath.Focus()
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Private Sub btnLocalDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocalDelete.Click
		' - - -
		Dim lt_path_arr() As String
		Dim lt_i As Integer
		Dim lt_i02 As Integer
		' - - - - - - 
		' Vaildate: Path selected?
		If lblLocalPath.Text.Length <= 0 Then
			Beep()
			lblLocalPath.Focus()
			Exit Sub
		End If
		' - - - - - - 
		If lvwLocalFiles.SelectedItems.Count > 0 Then
			' - - -
			' Delete file(s)
			' - - -
			' Get file(s) path(s)
			ReDim lt_path_arr(lvwLocalFiles.SelectedItems.Count - 1)
			For lt_i = 0 To lt_path_arr.GetUpperBound(0)
				lt_path_arr(lt_i) = CStr(lvwLocalFiles.SelectedItems(lt_i).Tag)
			Next
			' - - -
			For lt_i = 0 To lt_path_arr.GetUpperBound(0)
				gtPOBox02 = lt_path_arr(lt_i)
				With New F_Delete
					Select Case .ShowDialog()
						Case DialogResult.OK
							TurnOnHourglass()
							' - - -
							If Not DeleteLocalFile(lt_path_arr(lt_i), CStr(tvwLocalFolders.SelectedNode.Tag)) Then
								lblLocalPath.Focus()
								Exit Sub
							End If
							' - - -
							TurnOnArrow()
						Case DialogResult.Ignore
							' Ignore acts as delete-all: it deletes this file and every later one
							' without asking again, then leaves the loop.
							TurnOnHourglass()
							' - - -
							For lt_i02 = lt_i To lt_path_arr.GetUpperBound(0)
								If Not DeleteLocalFile(lt_path_arr(lt_i02), CStr(tvwLocalFolders.SelectedNode.Tag)) Then
									lblLocalPath.Focus()
									Exit Sub
								End If
							Next
							' - - -
							TurnOnArrow()
							' - - - - 
							' Get out of the for-next loop
							Exit For
						Case DialogResult.Cancel
							lblLocalPath.Focus()
							Exit Sub
					End Select
				End With
			Next
			' - - -
			ReDim lt_path_arr(-1)
		End If
		' - - - - 
		If lblLocalPath.Text.Length > 3 Then
			' Path is not root
			With New C_StringBuilder
				' The folder step runs after any file deletes and deletes the folder named in the
				' label, with everything inside it, once confirmed.
				.AppendText("This will delete folder ") : .AppendText(lblLocalPath.Text) : .AppendText(" and all of its contents")
				.AppendText(vbCrLf)
				.AppendText(vbCrLf)
				.AppendText("Continue with delete?")
				gtMsg = .FullText
			End With
			' - - -
			If MessageBox.Show(gtMsg, "Delete Folder", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
				TurnOnHourglass()
				' - - -
				DeleteLocalFolder()
				' - - -
				TurnOnArrow()
			End If
		End If
		lblLocalPath.Focus()
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Private Sub btnLocalRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocalRefresh.Click
		' - - - 
		' Store tree path
		Dim lt_arr() As String
		Dim lt_i As Integer = -1
		Dim lt_i02 As Integer
		Dim lt_found As Boolean
		Dim ltNode As TreeNode
		' - - -
		TurnOnHourglass()
		' The selection chain is recorded from the selected node up to its root. For C:\A\B this
		' gives lt_arr = {"C:\A\B", "C:\A", "C:\"} with lt_i = 2, pointing at the root. Walking
		' SelectedNode up to Nothing also clears the selection.
		Do
			lt_i += 1
			ReDim Preserve lt_arr(lt_i)
			lt_arr(lt_i) = CStr(tvwLocalFolders.SelectedNode.Tag)
			tvwLocalFolders.SelectedNode = tvwLocalFolders.SelectedNode.Parent
		Loop Until tvwLocalFolders.SelectedNode Is Nothing
		' - - -
		lvwLocalFiles.Items.Clear()
		lvwLocalFiles.Refresh()
		tvwLocalFolders.Nodes.Clear()
		tvwLocalFolders.Refresh()
		' - - - - - - 
		' Set root node in tree view
		ListRootNodes()
		' - - -
		lt_found = False
		For lt_i02 = 0 To tvwLocalFolders.Nodes.Count - 1
			' The rebuilt roots are matched to the recorded root by Tag. If that drive is gone,
			' the refresh stops with no selection.
			If tvwLocalFolders.Nodes(lt_i02).Tag = lt_arr(lt_i) Then
				tvwLocalFolders.SelectedNode = tvwLocalFolders.Nodes(lt_i02)
				lt_found = True
				Exit For
			End If
		Next
		If Not lt_found Then
			tvwLocalFolders.Focus()
			TurnOnArrow()
			Exit Sub
		End If
		' - - - - - - - - - - - - - - - - - 
		tvwLocalFolders.BeginUpdate()
		' - - -
		fbIgnoreClick = True
		' - - -
		lt_i -= 1
		' The walk goes back down the recorded chain from lt_i - 1 to 0. At each level it selects
		' the child with the matching Tag, loads that child's subfolders and expands it. In the
		' example, "C:\A" is found, then "C:\A\B".
		Do While lt_i > -1
			ltNode = tvwLocalFolders.SelectedNode.FirstNode
			lt_found = False
			Do Until ltNode Is Nothing
				If ltNode.Tag = lt_arr(lt_i) Then
					tvwLocalFolders.SelectedNode = ltNode
					ListLocalSubFolders(tvwLocalFolders.SelectedNode, CStr(tvwLocalFolders.SelectedNode.Tag))
					tvwLocalFolders.SelectedNode.Expand()
					lt_found = True
					Exit Do
				End If
				' - - -
				ltNode = ltNode.NextNode
			Loop
			If lt_found Then
				ltNode = Nothing
			Else
				' If a recorded folder no longer exists, the walk stops at the deepest ancestor
				' still found, and the file list is left empty.
				Exit Do
			End If
			' - - -
			lt_i -= 1
		Loop
		' - - -
		fbIgnoreClick = False
		' - - -
		tvwLocalFolders.EndUpdate()
		' - - -
		If lt_found Then
			ListLocalFiles(CStr(tvwLocalFolders.SelectedNode.Tag))
			tvwLocalFolders.SelectedNode.EnsureVisible()
		End If
		' - - -
		Try
			' With no selection, reading Tag throws, and the label keeps its old text.
			lblLocalPath.Text = CStr(tvwLocalFolders.SelectedNode.Tag)
		Catch ex As Exception
			' Ignore
		End Try
		' - - - - - - 
		tvwLocalFolders.Focus()
		TurnOnArrow()
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
		Application.Exit()
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Private Sub tvwLocalFolders_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwLocalFolders.AfterSelect
		If fbIgnoreClick Then Exit Sub
		' - - -
		TurnOnHourglass()
		' - - -
		Dim lt_path As String = CStr(tvwLocalFolders.SelectedNode.Tag)
		' - - -
		lblLocalPath.Text = lt_path
		ListLocalFiles(lt_path)
		' - - - - - -
		TurnOnArrow()
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Private Sub tvwLocalFolders_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvwLocalFolders.BeforeExpand
		Dim ltNode As TreeNode
		If fbIgnoreClick Then Exit Sub
		' - - -
		TurnOnHourglass()
		' The node's children were loaded earlier but have no children of their own yet. Each
		' child is cleared and refilled, so this opening keeps the tree one level ahead.
		lblLocalPath.Text = CStr(e.Node.Tag)
		Dim lt_path As String = AddChar(CStr(e.Node.Tag), Path.DirectorySeparatorChar)
		tvwLocalFolders.BeginUpdate()
		' - - -
		ltNode = e.Node.FirstNode
		Do Until ltNode Is Nothing
			ltNode.Nodes.Clear()
			ListLocalSubFolders(ltNode, lt_path & ltNode.Text)
			ltNode = ltNode.NextNode
		Loop
		' - - -
		tvwLocalFolders.EndUpdate()
		tvwLocalFolders.Refresh()
		' Selecting the expanded node also raises AfterSelect, which lists the same files again.
		tvwLocalFolders.SelectedNode = e.Node
		ListLocalFiles(lt_path)
		TurnOnArrow()
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	' Local File System
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Private Function DeleteLocalFile(ByVal FilePath As String, ByVal NodePath As String) As Boolean
		Try
			' On success the files of NodePath are relisted. On failure the error is shown and
			' False tells the caller to stop.
			File.Delete(FilePath)
			ListLocalFiles(NodePath)
			DeleteLocalFile = True
		Catch ex As Exception
			DisplayOops(ex.Message, False, "Delete Error")
			DeleteLocalFile = False
		End Try
	End Function
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Private Sub DeleteLocalFolder()
		' - - -
		Dim ltParentNode As TreeNode = tvwLocalFolders.SelectedNode.Parent
		Dim ltParentNodePath As String = CStr(tvwLocalFolders.SelectedNode.Parent.Tag)
		Dim ltParentNodeExpanded As Boolean = tvwLocalFolders.SelectedNode.Parent.IsExpanded
		' - - -
		With New C_FolderExists(lblLocalPath.Text)
			Try
				.DeleteFolder()
			Catch ex As Exception
				DisplayOops(ex.Message, False, "Error")
				Exit Sub
			End Try
		End With
		' - - - - - - 
		RefreshLocalFolders(ltParentNode, ltParentNodePath, ltParentNodeExpanded)
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Private Sub ListRootNodes()
		' - - - 
		Dim ltText As String = ""
		Dim ltBuilder As New C_StringBuilder
		Dim ltNode As TreeNode
		' - - -
		tvwLocalFolders.Nodes.Clear()
		tvwLocalFolders.BeginUpdate()
		' - - - 
		With My.Computer.FileSystem
			For I As Integer = 0 To .Drives.Count - 1
				ltBuilder.ClearText()
				' Node text is the drive type and the drive name without its trailing backslash,
				' for example "Fixed (C:)". Tag keeps the full name "C:\" for path building.
				ltBuilder.AppendText(.Drives(I).DriveType.ToString)
				ltBuilder.AppendText(" ")
				ltBuilder.AppendText("(")
				ltBuilder.AppendText(RemoveTrailingChar(.Drives(I).Name, "\"))
				ltBuilder.AppendText(")")
				ltText = ltBuilder.FullText
				' - - -
				ltNode = tvwLocalFolders.Nodes.Add(ltText)
				' Every node uses image 0 when not selected and 1 when selected.
				ltNode.ImageIndex = 0
				ltNode.SelectedImageIndex = 1
				ltNode.Tag = .Drives(I).Name
				Try
					' Only the first level under each drive is loaded here. A drive that can't be
					' read, such as an empty removable drive, just gets no children.
					ListLocalSubFolders(ltNode, .Drives(I).Name)
				Catch ex As Exception
					' Ignore
				End Try
				ltNode = Nothing
			Next
		End With
		' - - - 
		tvwLocalFolders.EndUpdate()
		ltBuilder = Nothing
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Private Sub ListLocalFiles(ByVal ParentPath As String)
		Dim lt_path As String = ""
		Dim lt_item As ListViewItem
		' - - -
		lvwLocalFiles.Items.Clear()
		lvwLocalFiles.BeginUpdate()
		' - - -
		Try
			For Each lt_path In Directory.GetFiles(ParentPath)
				' Hidden files are left out. Each row shows name, last write time and size, and
				' keeps the full path in Tag for rename and delete.
				If (File.GetAttributes(lt_path) And FileAttributes.Hidden) = FileAttributes.Hidden Then
					' Ignore
				Else
					lt_item = New ListViewItem
					lt_item.SubItems(0).Text = FilenameFromPath(lt_path)
					lt_item.SubItems.Add(CStr(File.GetLastWriteTime(lt_path)))
					lt_item.SubItems.Add(ByteUnits(New FileInfo(lt_path).Length, 1))
					lt_item.Tag = lt_path
					lvwLocalFiles.Items.Add(lt_item)
					lt_item = Nothing
				End If
			Next
		Catch ex As Exception
			' Ignore
		End Try
		' - - -
		lvwLocalFiles.EndUpdate()
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Private Sub ListLocalSubFolders(ByVal ParentNode As TreeNode, ByVal ParentPath As String)
		' - - -
		Dim lt_path As String = ""
		Dim lt_node As TreeNode
		' - - -
		Try
			' Only direct subfolders are added, with no deeper recursion. Any error, such as
			' access denied, leaves the node with whatever was added before it.
			For Each lt_path In Directory.GetDirectories(ParentPath)
				lt_node = ParentNode.Nodes.Add(FilenameFromPath(lt_path))
				' - - -
				With lt_node
					.ImageIndex = 0
					.SelectedImageIndex = 1
					.Tag = lt_path
				End With
				' - - -
				lt_node = Nothing
			Next
			' - - -
		Catch ex As Exception
			' Ignore
		End Try
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Private Sub RefreshLocalFolders(ByVal SelectedNode As TreeNode, ByVal SelectedNodeTag As String, ByVal SelectedNodeExpanded As Boolean)
		Dim ltNode As TreeNode
		' - - -
		' Remove Parent Node's Sub Folders
		ltNode = SelectedNode.FirstNode
		' Children are removed by always taking FirstNode again. Stepping with NextNode from a
		' removed node would lose the chain.
		Do Until ltNode Is Nothing
			ltNode.Remove()
			ltNode = SelectedNode.FirstNode
		Loop
		' - - -
		' Add/Refresh Parent Node's Sub Folders
		ListLocalSubFolders(SelectedNode, SelectedNodeTag)
		' - - -
		' Add/Refresh Parent Node's Second and Third Level Sub Folders
		If SelectedNodeExpanded Then
			ltNode = SelectedNode.FirstNode
			Do Until ltNode Is Nothing
				ListLocalSubFolders(ltNode, CStr(ltNode.Tag))
				ltNode = ltNode.NextNode
			Loop
		End If
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Private Sub RenameLocalFile(ByVal FilePath As String, ByVal NewFileName As String)
		With New C_FileExists(FilePath)
			Try
				.RenameFile(NewFileName)
			Catch ex As Exception
				' The message is rewrapped so the caller's Catch can show it and stop its loop.
				Throw New ApplicationException(ex.Message)
			End Try
		End With
		' - - -
		Try
			' The list is reloaded from the selected node. If no node is selected, that failure is
			' ignored because the rename itself already happened.
			ListLocalFiles(CStr(Me.tvwLocalFolders.SelectedNode.Tag))
		Catch ex As Exception
			' Ignore
		End Try
	End Sub
	' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
	Private Sub RenameLocalFolder(ByVal NewFolderName As String)
		With New C_FolderExists(Me.lblLocalPath.Text)
			Try
				.RenameFolder(NewFolderName)
			Catch ex As Exception
				DisplayOops(ex.Message, False, "Error")
				Exit Sub
			End Try
		End With
		' - - -
		RefreshLocalFolders(Me.tvwLocalFolders.SelectedNode.Parent, CStr(Me.tvwLocalFolders.SelectedNode.Parent.Tag), Me.tvwLocalFolders.SelectedNode.Parent.IsExpanded)
	End Sub
End Class
