Imports System.IO

Public Class C_FolderExists
    '  class to access a folder and various associated procedures
    Private _blnFolderExists As Boolean = False
    Private _strFolderPath As String = ""
    Private _strCreateError As String = ""


    Public Sub New()
        ' constructor; nothing to do
    End Sub


    Public Sub New(FolderPath As String)
        ' constructor for path
        _blnFolderExists = ValidFolderPath(FolderPath)
        _strFolderPath = FolderPath
    End Sub


    Public Function CreatePath() As Boolean
        ' create a folder from the FolderPath
        '  creates a parent folder as required
        '  returns False if the CreateError has details 
        _strCreateError = ""

        ' if the folder exists then no reason to create it
        If _blnFolderExists = True Then Return True

        Try
            Directory.CreateDirectory(_strFolderPath)
        Catch exc As Exception
            ' The message is read through CreatePathError and is cleared at the start of every
            ' call.
            _strCreateError = exc.Message
            _blnFolderExists = False
            Return False
        End Try

        _blnFolderExists = True
        Return True

    End Function


    Public Sub DeleteFolder()
        '  delete this folder and all its files
        If _strFolderPath.Length <= 0 Then Throw New ApplicationException("FolderPath property not set")
        If _blnFolderExists = False Then Throw New ApplicationException("Folder being deleted does not exist")

        Try
            ' DeleteAllContents also removes files and subfolders; without it the call fails on a
            ' folder that is not empty.
            FileIO.FileSystem.DeleteDirectory(_strFolderPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Catch ex As Exception
            ' Callers see every failure as an ApplicationException carrying only the original
            ' message.
            Throw New ApplicationException(ex.Message)
        End Try

        ' With the path cleared, a second DeleteFolder or RenameFolder throws "FolderPath property
        ' not set".
        _strFolderPath = ""
        _blnFolderExists = False

    End Sub


    Public Sub RenameFolder(NewFolderName As String)
        '  rename the current FolderPath to NewFolderName
        If _strFolderPath.Length <= 0 Then
            Throw New ApplicationException("FolderPath property not set")
        ElseIf _blnFolderExists = False Then
            Throw New ApplicationException("Folder being renamed does not exist")
        ElseIf NewFolderName.Length <= 0 Then
            Throw New ApplicationException("A NewFolderName is required")
        ElseIf ValidFilename(NewFolderName, False, "Filename", "Error") = False Then
            Throw New ApplicationException("New folder name contains illegal characters")
        End If

        Try
            ' RenameDirectory takes a bare name, not a path, so the folder stays under the same
            ' parent.
            FileIO.FileSystem.RenameDirectory(_strFolderPath, NewFolderName)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        ' if successful, replace FolderPath name 
        Dim sb As New C_StringBuilder
        With sb
            ' Rebuilt only after the rename returns, so a failed rename leaves FolderPath
            ' unchanged.
            .AppendText(AddChar(FolderFromPath(_strFolderPath, Path.DirectorySeparatorChar), Path.DirectorySeparatorChar))
            .AppendText(NewFolderName)
            _strFolderPath = .FullText
        End With
        sb = Nothing

    End Sub


    Public ReadOnly Property CreatePathError As String
        Get
            Return _strCreateError
        End Get
    End Property


    Public ReadOnly Property FilesInFolder As String()
        Get
            ' This starts as a zero-element array, so a missing or unreadable folder gives an
            ' empty array rather than Nothing.
            Dim strFiles(-1) As String
            ' if the folder exists, return a string array of the files in it
            If _blnFolderExists = True Then
                Try
                    strFiles = Directory.GetFiles(_strFolderPath)
                Catch ex As Exception
                    ' return empty array
                End Try
            End If
            Return strFiles

        End Get
    End Property


    Public ReadOnly Property FolderExists As Boolean
        Get
            Return _blnFolderExists
        End Get
    End Property


    Public Property FolderPath As String
        Get
            Return _strFolderPath
        End Get
        Set(value As String)
            ' In VB a string compared with = Nothing is also True when it is empty, so Nothing
            ' never reaches value.Length.
            If value = Nothing OrElse value.Length <= 0 Then
                _blnFolderExists = False
                _strFolderPath = ""
            Else
                ' Existence is tested only when the path is set; FolderExists then changes only
                ' when this object creates or deletes the folder.
                _blnFolderExists = ValidFolderPath(value)
                _strFolderPath = value
            End If
        End Set
    End Property


    Private Function ValidFolderPath(FolderPath As String) As Boolean
        Dim di As New DirectoryInfo(FolderPath)
        ' Exists is False, not an error, when the path names a file or a missing folder.
        Return di.Exists
    End Function

End Class
