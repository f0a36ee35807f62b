Public Class F_Rename

    Private Sub F_Rename_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' I have two control pairs (TextBox/Label), that I use to display the name of the file before Rename, and to accept a name change.
        ' one is for the folder name, and one is for the file name. 
        ' If a path is not passed in to POBox01, then we know not to rename a folder.  In which case, we want to disable the Folder control collection.
        ' If a path is not passed in to POBox02, then we know not to rename a file.  In which case, we want to disable the File control collection.

        ' ***************************************
        ' POBox01 is used to pass in folder path 
        ' ***************************************
        If M_Common.gtPOBox01.Length <= 0 Then
            ' The disabled box is how OK knows to skip the folder and leave its global untouched.
            txtNewFolderName.Enabled = False
        Else
            ' DISPLAY PATH IN: 
            txtFolderPath.Text = M_Common.gtPOBox01

            ' DISPLAY NAME:
            txtNewFolderName.Text = M_Common.FilenameFromPath(M_Common.gtPOBox01)

        End If

        ' **********************************************
        ' POBox02 is used to pass in file path+file name 
        ' **********************************************
        If M_Common.gtPOBox02.Length <= 0 Then
            txtNewFileName.Enabled = False
        Else
            ' DISPLAY PATH IN:
            txtFilePath.Text = M_Common.gtPOBox02

            ' DISPLAY NAME:
            txtNewFileName.Text = M_Common.FilenameFromPath(M_Common.gtPOBox02)

        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim FoundFileChange As Boolean = False
        Dim FoundFolderChange As Boolean = False

        ' *********************************************************************************
        ' TESTING - IF CONTROL IS DISABLED, THEN ITS NOT NEEDED - SO WE DON'T TEST FOR IT...
        ' *********************************************************************************

        ' *****************************
        ' Test for name change in folder
        ' *****************************
        If txtNewFolderName.Enabled = True Then
            ' This compares against the name taken from the global, so it must run before the
            ' global is overwritten below.
            If txtNewFolderName.Text <> M_Common.FilenameFromPath(M_Common.gtPOBox01) Then
                FoundFolderChange = True
                ' On a change the global now holds only the new name, not the path, so the caller
                ' must keep the original path if it needs it.
                M_Common.gtPOBox01 = txtNewFolderName.Text
            Else
                ' An empty value tells the caller not to rename the folder, even when the file
                ' side did change.
                M_Common.gtPOBox01 = ""
            End If
        End If

        ' *****************************
        ' Test for name change in file
        ' *****************************
        If txtNewFileName.Enabled = True Then
            If txtNewFileName.Text <> M_Common.FilenameFromPath(M_Common.gtPOBox02) Then
                FoundFileChange = True
                M_Common.gtPOBox02 = txtNewFileName.Text
            Else
                M_Common.gtPOBox02 = ""
            End If
        End If

        ' ************************************************************
        ' IF NO NAME CHANGE, THEN STOP LOOPING AND CLOSE DIALOG 
        ' ************************************************************
        If FoundFolderChange = False And FoundFileChange = False Then
            ' This goes through btnCancel_Click, so no change returns Cancel, but any global that
            ' was tested has already been cleared.
            btnCancel.PerformClick()
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub btnSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        ' Ignore leaves both globals exactly as they were passed in.
        Me.DialogResult = Windows.Forms.DialogResult.Ignore
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
