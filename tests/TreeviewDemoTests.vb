Imports Treeview_Demo

''' <summary>
''' The jobs of Treeview Demo, through its main form as a user works it, on a folder of its own
''' under the temp folder.
''' </summary>
Public Class TreeviewDemoTests
    Implements IDisposable

    ''' <summary>
    ''' This is only a path; New creates the folder, so each test instance works in a folder no
    ''' other test touches.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "tvd" & Guid.NewGuid().ToString("N"))
    Private ReadOnly main As New F_Treeview_Demo

    Public Sub New()
        ' CreateDirectory makes root, a and a\b in one call.
        Directory.CreateDirectory(Path.Combine(root, "a", "b"))
        File.WriteAllText(Path.Combine(root, "one.txt"), "1")
        File.WriteAllText(Path.Combine(root, "two.txt"), "2")
        ' Showing the form runs its loading, which fills the tree with drives before any test
        ' reaches for it.
        main.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is disposed before its folder is deleted recursively.
        main.Dispose()
        Directory.Delete(root, True)
    End Sub

    Private ReadOnly Property Tree As TreeView
        Get
            Return Find(Of TreeView)(main, "tvwLocalFolders")
        End Get
    End Property

    Private Function Files() As String()
        ' Names are sorted so comparisons don't depend on the list view's order.
        Return Find(Of ListView)(main, "lvwLocalFiles").Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(n) n).ToArray()
    End Function

    Private Shared Function Texts(node As TreeNode) As String()
        Return node.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).OrderBy(Function(n) n).ToArray()
    End Function

    ''' <summary>Opens the tree down to a folder, one expand a level, and selects it.</summary>
    Private Function Reach(folder As String) As TreeNode
        ' The drive node whose Tag prefixes the folder is the start; the rest of the path is split
        ' into names, empty pieces dropped, and each level is expanded before its child is looked
        ' up, since expanding fills the next level. From "C:\", "C:\Temp\x" walks Temp then x.
        Dim node = Tree.Nodes.Cast(Of TreeNode).First(Function(n) folder.StartsWith(CStr(n.Tag)))
        For Each name In folder.Substring(CStr(node.Tag).Length).Split(Path.DirectorySeparatorChar).Where(Function(s) s <> "")
            node.Expand()
            node = node.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = name)
        Next
        ' Setting SelectedNode is what makes the form show the folder's path label and file list.
        Tree.SelectedNode = node
        Return node
    End Function

    Private Sub SelectFiles(ParamArray names() As String)
        For Each item As ListViewItem In Find(Of ListView)(main, "lvwLocalFiles").Items
            ' Every item is set, so one not named is deselected from a previous call.
            item.Selected = names.Contains(item.Text)
        Next
    End Sub

    <Fact>
    Public Sub Start_ListsEachDriveWithItsFirstLevelFolders()
        Assert.Equal(DriveInfo.GetDrives().Length, Tree.Nodes.Count)
        Dim drive = DriveInfo.GetDrives().First(Function(d) root.StartsWith(d.Name))
        Dim node = Tree.Nodes.Cast(Of TreeNode).First(Function(n) CStr(n.Tag) = drive.Name)
        ' A node reads as drive type plus the name without its backslash: a fixed "C:\" drive
        ' shows "Fixed (C:)".
        Assert.Equal(drive.DriveType.ToString() & " (" & drive.Name.TrimEnd("\"c) & ")", node.Text)
        ' The drive node already holds its first-level folders before any expand.
        Assert.Equal(Directory.GetDirectories(drive.Name).Select(Function(d) Path.GetFileName(d)).OrderBy(Function(n) n), Texts(node))
    End Sub

    <Fact>
    Public Sub SelectingAFolder_ShowsItsPathAndVisibleFilesWithTimeAndSize()
        Dim folder = Path.Combine(root, "a")
        ' New Byte(511) has 512 elements and New Byte(1535) has 1536, so the sizes shown are 512 B
        ' and 1536 / 1024 = 1.5 KB; SetLength makes 5 MB without writing data.
        File.WriteAllBytes(Path.Combine(folder, "small.txt"), New Byte(511) {})
        File.WriteAllBytes(Path.Combine(folder, "mid.bin"), New Byte(1535) {})
        Using big As New FileStream(Path.Combine(folder, "big.bin"), FileMode.Create)
            big.SetLength(5 * 1024 * 1024)
        End Using
        File.WriteAllText(Path.Combine(folder, ".hidden"), "")
        ' A hidden file is made so its absence from the list can be checked.
        File.SetAttributes(Path.Combine(folder, ".hidden"), FileAttributes.Hidden)

        Reach(folder)

        Assert.Equal(folder, Find(Of Label)(main, "lblLocalPath").Text)
        Dim rows = Find(Of ListView)(main, "lvwLocalFiles").Items.Cast(Of ListViewItem).ToDictionary(Function(i) i.Text)
        Assert.Equal({"big.bin", "mid.bin", "small.txt"}, rows.Keys.OrderBy(Function(n) n))
        Assert.Equal({"512 B", "1.5 KB", "5.0 MB"}, {"small.txt", "mid.bin", "big.bin"}.Select(Function(n) rows(n).SubItems(2).Text))
        ' The time column is compared with CStr of the last write time, so it follows the current
        ' culture's date format.
        Assert.Equal(CStr(File.GetLastWriteTime(Path.Combine(folder, "small.txt"))), rows("small.txt").SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub ExpandingAFolder_ListsItsChildrensSubfoldersAndItsFiles()
        Dim node = Reach(root)
        ' Expanding root fills each child's own subfolders one level ahead, so "a" already holds
        ' "b".
        node.Expand()
        Assert.Equal({"b"}, Texts(node.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "a")))
        Assert.Equal({"one.txt", "two.txt"}, Files())
    End Sub

    <Fact>
    Public Sub Rename_OkRenamesTheSelectedFile()
        Reach(root)
        SelectFiles("one.txt")
        ' After OK renames the file a second Rename dialog opens, and Cancel closes it without
        ' further change.
        Dim shown = Run(Sub() Click(main, "Rename"), Typing("uno.txt", "OK", "txtNewFileName"), Reply("Cancel"))
        Assert.Equal({"Rename", "Rename"}, shown)
        Assert.Equal({"two.txt", "uno.txt"}, Files())
        Assert.True(File.Exists(Path.Combine(root, "uno.txt")))
    End Sub

    <Fact>
    Public Sub Rename_SkipPassesAFileAndCancelStopsTheRest()
        Reach(root)
        SelectFiles("one.txt", "two.txt")
        ' With two files selected, Skip leaves the first as it is and Cancel stops before the
        ' second, so neither is renamed.
        Dim shown = Run(Sub() Click(main, "Rename"), Typing("x.txt", "Skip", "txtNewFileName"), Typing("y.txt", "Cancel", "txtNewFileName"))
        Assert.Equal({"Rename", "Rename"}, shown)
        Assert.Equal({"one.txt", "two.txt"}, Directory.GetFiles(root).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(n) n))
    End Sub

    <Fact>
    Public Sub Rename_RefusesANameWithAnIllegalCharacter()
        Reach(root)
        SelectFiles("one.txt")
        ' The illegal name brings a message box instead of a rename, and one.txt stays where it
        ' was.
        Dim shown = Run(Sub() Click(main, "Rename"), Typing("bad:name", "OK", "txtNewFileName"), Reply("OK"))
        Assert.Equal({"Rename", "New file name contains illegal characters"}, shown)
        Assert.True(File.Exists(Path.Combine(root, "one.txt")))
    End Sub

    <Fact>
    Public Sub Rename_OkRenamesTheSelectedFolder()
        Dim parent = Reach(root)
        ' Reaching root first keeps its node, whose children are checked after the rename; b moves
        ' along inside the renamed folder.
        Reach(Path.Combine(root, "a"))
        Dim shown = Run(Sub() Click(main, "Rename"), Typing("moved", "OK", "txtNewFolderName"))
        Assert.Equal({"Rename"}, shown)
        Assert.True(Directory.Exists(Path.Combine(root, "moved", "b")))
        Assert.Equal({"moved"}, Texts(parent))
    End Sub

    <Fact>
    Public Sub Delete_OkDeletesTheFileThenAsksAboutTheFolder()
        Reach(root)
        SelectFiles("one.txt")
        ' After the file goes, the form asks whether to delete the whole folder; No keeps it.
        Dim shown = Run(Sub() Click(main, "Delete"), Reply("OK"), Reply("No"))
        Assert.Equal({"Delete File", "This will delete folder " & root & " and all of its contents" & vbCrLf & vbCrLf & "Continue with delete?"}, shown)
        Assert.Equal({"two.txt"}, Files())
        Assert.True(Directory.Exists(root))
    End Sub

    <Fact>
    Public Sub Delete_DeleteAllTakesEverySelectedFileAndCancelNone()
        Reach(root)
        SelectFiles("one.txt", "two.txt")
        ' Cancel on the first prompt leaves both selected files.
        Assert.Equal({"Delete File"}, Run(Sub() Click(main, "Delete"), Reply("Cancel")))
        Assert.Equal({"one.txt", "two.txt"}, Files())

        SelectFiles("one.txt", "two.txt")
        ' Delete All answers for every selected file at once, so just two dialogs appear: the file
        ' prompt and the folder question.
        Assert.Equal(2, Run(Sub() Click(main, "Delete"), Reply("Delete All"), Reply("No")).Count)
        Assert.Empty(Directory.GetFiles(root))
        Assert.Empty(Files())
    End Sub

    <Fact>
    Public Sub Delete_YesDeletesTheFolderWithItsContents()
        Dim parent = Reach(root)
        Reach(Path.Combine(root, "a"))
        ' With a folder selected, Yes deletes it with its contents and its node leaves the parent.
        Run(Sub() Click(main, "Delete"), Reply("Yes"))
        Assert.False(Directory.Exists(Path.Combine(root, "a")))
        Assert.Empty(parent.Nodes)
    End Sub

    <Fact>
    Public Sub AddDir_AsksAgainForAnIllegalNameThenCreatesTheFolderInsideTheSelectedOne()
        Dim node = Reach(Path.Combine(root, "a"))
        ' The illegal name shows a message and the name is asked for again, so three dialogs
        ' appear before "new" is created.
        Dim shown = Run(Sub() Click(main, "Add Dir"), Typing("bad:name", "OK"), Reply("OK"), Typing("new", "OK"))
        Assert.Equal(3, shown.Count)
        Assert.Contains("may not contain", shown(1))
        Assert.True(Directory.Exists(Path.Combine(root, "a", "new")))
        Assert.Equal({"b", "new"}, Texts(node))
    End Sub

    <Fact>
    Public Sub AddDir_RefusesAFolderThatExists()
        Reach(root)
        Dim shown = Run(Sub() Click(main, "Add Dir"), Typing("a", "OK"), Reply("OK"))
        ' A name that already exists inside the selected folder is refused with a message.
        Assert.Equal({"Add Dir", "That folder already exists"}, shown)
    End Sub

    <Fact>
    Public Sub Refresh_ComesBackToTheSelectedFolderOrItsDeepestRemainingParent()
        Dim folder = Path.Combine(root, "a", "b")
        Reach(folder)
        File.WriteAllText(Path.Combine(folder, "late.txt"), "")
        ' Refresh selects the same folder again and reads its files anew, so late.txt shows up.
        Click(main, "Refresh")
        Assert.Equal(folder, CStr(Tree.SelectedNode.Tag))
        Assert.Equal(folder, Find(Of Label)(main, "lblLocalPath").Text)
        Assert.Equal({"late.txt"}, Files())

        Directory.Delete(folder, True)
        ' Once the selected folder is gone, Refresh falls back to its deepest remaining parent, a.
        Click(main, "Refresh")
        Assert.Equal(Path.Combine(root, "a"), Find(Of Label)(main, "lblLocalPath").Text)
    End Sub

End Class
