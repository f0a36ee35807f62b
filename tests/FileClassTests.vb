Imports Treeview_Demo

''' <summary>
''' C_FileExists and C_FolderExists: the paths they hold after a rename, and their error paths.
''' </summary>
Public Class FileClassTests
    Implements IDisposable

    ''' <summary>
    ''' A GUID in "N" form (no hyphens) gives each test instance its own folder; field initializers
    ''' run before New, so root and sub exist when the file is written.
    ''' </summary>
    Private ReadOnly root As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "tvd" & Guid.NewGuid().ToString("N"))).FullName
    Private ReadOnly file As String = Path.Combine(root, "one.txt")
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(root, "sub")).FullName

    Public Sub New()
        ' The file field only holds a path, so the file itself is made here.
        IO.File.WriteAllText(file, "1")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Recursive delete removes whatever a test left behind, renamed or new.
        Directory.Delete(root, True)
    End Sub

    Private Shared Sub Refused(message As String, action As Action)
        ' Assert.Throws wants exactly ApplicationException, not a subclass, and the message must
        ' match to the character.
        Assert.Equal(message, Assert.Throws(Of ApplicationException)(action).Message)
    End Sub

    <Fact>
    Public Sub RenameFile_LeavesFilePathOnTheRenamedFile()
        Dim item As New C_FileExists(file)
        item.RenameFile("uno.txt")
        Assert.Equal(Path.Combine(root, "uno.txt"), item.FilePath)
        Assert.True(IO.File.Exists(item.FilePath))
    End Sub

    <Fact>
    Public Sub RenameFolder_LeavesFolderPathOnTheRenamedFolder()
        Dim item As New C_FolderExists(folder)
        item.RenameFolder("moved")
        Assert.Equal(Path.Combine(root, "moved"), item.FolderPath)
        Assert.True(Directory.Exists(item.FolderPath))
    End Sub

    <Fact>
    Public Sub FileErrors_PathNotSetMissingEmptyNameOrTakenName()
        Refused("FilePath property not set", Sub() Call New C_FileExists().RenameFile("x"))
        Refused("File being renamed does not exist", Sub() Call New C_FileExists(Path.Combine(root, "none")).RenameFile("x"))
        Refused("A NewFileName is required", Sub() Call New C_FileExists(file).RenameFile(""))
        IO.File.WriteAllText(Path.Combine(root, "two.txt"), "2")
        Dim item As New C_FileExists(file)
        ' Renaming onto an existing file throws, and FilePath still points at the original one
        ' afterwards.
        Assert.Throws(Of ApplicationException)(Sub() item.RenameFile("two.txt"))
        Assert.Equal(file, item.FilePath)
    End Sub

    <Fact>
    Public Sub FolderErrors_PathNotSetMissingEmptyNameOrAlreadyDeleted()
        Refused("FolderPath property not set", Sub() Call New C_FolderExists().RenameFolder("x"))
        Refused("FolderPath property not set", Sub() Call New C_FolderExists().DeleteFolder())
        Refused("Folder being renamed does not exist", Sub() Call New C_FolderExists(Path.Combine(root, "none")).RenameFolder("x"))
        Refused("Folder being deleted does not exist", Sub() Call New C_FolderExists(Path.Combine(root, "none")).DeleteFolder())
        Refused("A NewFolderName is required", Sub() Call New C_FolderExists(folder).RenameFolder(""))
        Refused("New folder name contains illegal characters", Sub() Call New C_FolderExists(folder).RenameFolder("a|b"))
        Dim item As New C_FolderExists(folder)
        item.DeleteFolder()
        ' A second DeleteFolder reports the path as not set, so a successful delete clears
        ' FolderPath.
        Refused("FolderPath property not set", Sub() item.DeleteFolder())
        ' FilesInFolder on a folder that no longer exists gives an empty result instead of
        ' throwing.
        Assert.Empty(New C_FolderExists(folder).FilesInFolder)
    End Sub

    <Fact>
    Public Sub CreatePath_ReportsWhyAFolderCannotBeMade()
        Dim item As New C_FolderExists(Path.Combine(file, "under"))
        ' A folder cannot be made below a file, so CreatePath returns False and leaves the reason
        ' in CreatePathError.
        Assert.False(item.CreatePath())
        Assert.NotEqual("", item.CreatePathError)
        Assert.False(item.FolderExists)
        ' The same object is reused with a new path; CreatePath then makes both missing levels, x
        ' and y.
        item.FolderPath = Path.Combine(root, "x", "y")
        Assert.True(item.CreatePath())
        Assert.True(Directory.Exists(item.FolderPath))
    End Sub

End Class
