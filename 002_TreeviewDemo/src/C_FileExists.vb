' Wraps one file path with an existence flag that is tested only when the path is supplied,
' through the constructor or the FilePath setter. DeleteFile reports failure by returning False
' and keeping the message in DeleteError. RenameFile throws ApplicationException when a
' precondition or the rename fails. On success it rebuilds the stored path with C_StringBuilder.
' Neither DeleteFile nor RenameFile re-tests the flag.
Imports System.IO

Public Class C_FileExists
    '  class to access a file and various associated procedures
    Private _blnFileExists As Boolean = False
    Private _strDeleteError As String = ""
    Private _strFilePath As String = ""


    Public Sub New()
        ' default constructor; nothing to do
    End Sub


    Public Sub New(FilePath As String)
        '  constructor with a FilePath
        _strFilePath = FilePath
        ' FileExists keeps reporting this one check until FilePath is assigned again.
        TestFilePath()
    End Sub


    Public Function DeleteFile() As Boolean
        ' delete one file
        '  return true if ok
        Try
            File.Delete(_strFilePath)

        Catch ex As Exception
            ' The caller reads DeleteError after a False return. The message lasts until FilePath
            ' is set again.
            _strDeleteError = ex.Message
            Return False
        End Try

        Return True

    End Function


    Public Sub RenameFile(NewFileName As String)
        '  rename the current FilePath to NewFileName

        If _strFilePath.Length <= 0 Then
            Throw New ApplicationException("FilePath property not set")
        ElseIf _blnFileExists = False Then
            ' This uses the cached flag, so a file removed since the path was set passes this
            ' check and fails at the rename below.
            Throw New ApplicationException("File being renamed does not exist")
        ElseIf NewFileName.Length <= 0 Then
            Throw New ApplicationException("A NewFileName is required")
        ElseIf ValidFilename(NewFileName, False, "Filename", "Error") = False Then
            Throw New ApplicationException("New file name contains illegal characters")

        End If

        Try
            ' The second argument is a bare name rather than a path, which is why NewFileName is
            ' checked as a file name and the folder part is rebuilt afterwards.
            FileIO.FileSystem.RenameFile(_strFilePath, NewFileName)
        Catch ex As Exception
            ' Only the message is kept; the original exception type is lost.
            Throw New ApplicationException(ex.Message)
        End Try

        ' if successful, replace FilePath name 
        Dim sb As New C_StringBuilder
        With sb
            ' The new path is the old path's folder part, passed through AddChar with the
            ' separator, followed by NewFileName.
            .AppendText(AddChar(FolderFromPath(_strFilePath, Path.DirectorySeparatorChar), Path.DirectorySeparatorChar))
            .AppendText(NewFileName)
            _strFilePath = .FullText
        End With
        sb = Nothing

    End Sub


    Public ReadOnly Property DeleteError As String
        Get
            Return _strDeleteError
        End Get
    End Property


    Public ReadOnly Property FileExists As Boolean
        Get
            Return _blnFileExists
        End Get
    End Property


    Public Property FilePath As String
        Get
            Return _strFilePath
        End Get
        Set(value As String)
            _strFilePath = value
            TestFilePath()
            ' This clears any failure left over from the previous path.
            _strDeleteError = ""
        End Set
    End Property


    Private Sub TestFilePath()
        ' File.Exists returns False without throwing for an empty path, a missing file or a folder
        ' path.
        _blnFileExists = File.Exists(_strFilePath)
    End Sub

End Class
