<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Treeview_Demo
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Treeview_Demo))
		Me.btnExit = New System.Windows.Forms.Button
		Me.grpLocalFileSystem = New System.Windows.Forms.GroupBox
		Me.btnLocalRefresh = New System.Windows.Forms.Button
		Me.btnLocalDelete = New System.Windows.Forms.Button
		Me.btnLocalRename = New System.Windows.Forms.Button
		Me.btnLocalAddDir = New System.Windows.Forms.Button
		Me.lblLocalPath = New System.Windows.Forms.Label
		Me.lvwLocalFiles = New System.Windows.Forms.ListView
		Me.chdrFile = New System.Windows.Forms.ColumnHeader
		Me.chdrModified = New System.Windows.Forms.ColumnHeader
		Me.chdrSize = New System.Windows.Forms.ColumnHeader
		Me.tvwLocalFolders = New System.Windows.Forms.TreeView
		Me.grpLocalFileSystem.SuspendLayout()
		Me.SuspendLayout()
		' 
		' btnExit
		' 
		Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnExit.Location = New System.Drawing.Point(443, 367)
		Me.btnExit.Name = "btnExit"
		Me.btnExit.Size = New System.Drawing.Size(62, 23)
		Me.btnExit.TabIndex = 1
		Me.btnExit.Text = "Exit"
		Me.btnExit.UseVisualStyleBackColor = True
		' 
		' grpLocalFileSystem
		' 
		Me.grpLocalFileSystem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grpLocalFileSystem.Controls.Add(Me.btnLocalRefresh)
		Me.grpLocalFileSystem.Controls.Add(Me.btnLocalDelete)
		Me.grpLocalFileSystem.Controls.Add(Me.btnLocalRename)
		Me.grpLocalFileSystem.Controls.Add(Me.btnLocalAddDir)
		Me.grpLocalFileSystem.Controls.Add(Me.lblLocalPath)
		Me.grpLocalFileSystem.Controls.Add(Me.lvwLocalFiles)
		Me.grpLocalFileSystem.Controls.Add(Me.tvwLocalFolders)
		Me.grpLocalFileSystem.Location = New System.Drawing.Point(12, 12)
		Me.grpLocalFileSystem.Name = "grpLocalFileSystem"
		Me.grpLocalFileSystem.Size = New System.Drawing.Size(500, 343)
		Me.grpLocalFileSystem.TabIndex = 0
		Me.grpLocalFileSystem.TabStop = False
		Me.grpLocalFileSystem.Text = "  Local File System  "
		' 
		' btnLocalRefresh
		' 
		Me.btnLocalRefresh.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnLocalRefresh.Location = New System.Drawing.Point(431, 128)
		Me.btnLocalRefresh.Name = "btnLocalRefresh"
		Me.btnLocalRefresh.Size = New System.Drawing.Size(62, 22)
		Me.btnLocalRefresh.TabIndex = 5
		Me.btnLocalRefresh.Text = "Refresh"
		Me.btnLocalRefresh.UseVisualStyleBackColor = True
		' 
		' btnLocalDelete
		' 
		Me.btnLocalDelete.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnLocalDelete.Location = New System.Drawing.Point(431, 100)
		Me.btnLocalDelete.Name = "btnLocalDelete"
		Me.btnLocalDelete.Size = New System.Drawing.Size(62, 22)
		Me.btnLocalDelete.TabIndex = 4
		Me.btnLocalDelete.Text = "Delete"
		Me.btnLocalDelete.UseVisualStyleBackColor = True
		' 
		' btnLocalRename
		' 
		Me.btnLocalRename.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnLocalRename.Location = New System.Drawing.Point(431, 72)
		Me.btnLocalRename.Name = "btnLocalRename"
		Me.btnLocalRename.Size = New System.Drawing.Size(62, 22)
		Me.btnLocalRename.TabIndex = 3
		Me.btnLocalRename.Text = "Rename"
		Me.btnLocalRename.UseVisualStyleBackColor = True
		' 
		' btnLocalAddDir
		' 
		Me.btnLocalAddDir.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnLocalAddDir.Location = New System.Drawing.Point(431, 44)
		Me.btnLocalAddDir.Name = "btnLocalAddDir"
		Me.btnLocalAddDir.Size = New System.Drawing.Size(62, 22)
		Me.btnLocalAddDir.TabIndex = 2
		Me.btnLocalAddDir.Text = "Add Dir"
		Me.btnLocalAddDir.UseVisualStyleBackColor = True
		' 
		' lblLocalPath
		' 
		Me.lblLocalPath.BackColor = System.Drawing.SystemColors.Window
		Me.lblLocalPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblLocalPath.Location = New System.Drawing.Point(9, 16)
		Me.lblLocalPath.Name = "lblLocalPath"
		Me.lblLocalPath.Size = New System.Drawing.Size(417, 22)
		Me.lblLocalPath.TabIndex = 2
		Me.lblLocalPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		' 
		' lvwLocalFiles
		' 
		Me.lvwLocalFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chdrFile, Me.chdrModified, Me.chdrSize})
		Me.lvwLocalFiles.FullRowSelect = True
		Me.lvwLocalFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.lvwLocalFiles.HideSelection = False
		Me.lvwLocalFiles.Location = New System.Drawing.Point(9, 193)
		Me.lvwLocalFiles.Name = "lvwLocalFiles"
		Me.lvwLocalFiles.Size = New System.Drawing.Size(417, 143)
		Me.lvwLocalFiles.TabIndex = 1
		Me.lvwLocalFiles.UseCompatibleStateImageBehavior = False
		Me.lvwLocalFiles.View = System.Windows.Forms.View.Details
		' 
		' chdrFile
		' 
		Me.chdrFile.Text = "File"
		Me.chdrFile.Width = 150
		' 
		' chdrModified
		' 
		Me.chdrModified.Text = "Modified"
		Me.chdrModified.Width = 150
		' 
		' chdrSize
		' 
		Me.chdrSize.Text = "Size"
		Me.chdrSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		' 
		' tvwLocalFolders
		' 
		Me.tvwLocalFolders.HideSelection = False
		Me.tvwLocalFolders.Location = New System.Drawing.Point(9, 44)
		Me.tvwLocalFolders.Name = "tvwLocalFolders"
		Me.tvwLocalFolders.Size = New System.Drawing.Size(417, 143)
		Me.tvwLocalFolders.TabIndex = 0
		' 
		' F_Treeview_Demo
		' 
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnExit
		Me.ClientSize = New System.Drawing.Size(524, 402)
		Me.Controls.Add(Me.grpLocalFileSystem)
		Me.Controls.Add(Me.btnExit)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "F_Treeview_Demo"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Treeview Demo"
		Me.grpLocalFileSystem.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents btnExit As System.Windows.Forms.Button
	Friend WithEvents grpLocalFileSystem As System.Windows.Forms.GroupBox
	Friend WithEvents btnLocalRefresh As System.Windows.Forms.Button
	Friend WithEvents btnLocalDelete As System.Windows.Forms.Button
	Friend WithEvents btnLocalRename As System.Windows.Forms.Button
	Friend WithEvents btnLocalAddDir As System.Windows.Forms.Button
	Friend WithEvents lblLocalPath As System.Windows.Forms.Label
	Friend WithEvents lvwLocalFiles As System.Windows.Forms.ListView
	Friend WithEvents chdrFile As System.Windows.Forms.ColumnHeader
	Friend WithEvents chdrModified As System.Windows.Forms.ColumnHeader
	Friend WithEvents chdrSize As System.Windows.Forms.ColumnHeader
	Friend WithEvents tvwLocalFolders As System.Windows.Forms.TreeView

End Class
