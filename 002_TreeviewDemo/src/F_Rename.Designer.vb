<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Rename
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Rename))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpFolder = New System.Windows.Forms.GroupBox
        Me.lblNewFolderName = New System.Windows.Forms.Label
        Me.txtNewFolderName = New selsaRio.ExtendedTextbox
        Me.txtFolderPath = New System.Windows.Forms.TextBox
        Me.grpFile = New System.Windows.Forms.GroupBox
        Me.lblNewFileName = New System.Windows.Forms.Label
        Me.txtNewFileName = New selsaRio.ExtendedTextbox
        Me.txtFilePath = New System.Windows.Forms.TextBox
        Me.btnSkip = New System.Windows.Forms.Button
        Me.grpFolder.SuspendLayout()
        Me.grpFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(303, 189)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(82, 25)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnOK.Location = New System.Drawing.Point(127, 189)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(82, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'grpFolder
        '
        Me.grpFolder.Controls.Add(Me.lblNewFolderName)
        Me.grpFolder.Controls.Add(Me.txtNewFolderName)
        Me.grpFolder.Controls.Add(Me.txtFolderPath)
        Me.grpFolder.Location = New System.Drawing.Point(12, 12)
        Me.grpFolder.Name = "grpFolder"
        Me.grpFolder.Size = New System.Drawing.Size(373, 79)
        Me.grpFolder.TabIndex = 0
        Me.grpFolder.TabStop = False
        Me.grpFolder.Text = "  Folder  "
        '
        'lblNewFolderName
        '
        Me.lblNewFolderName.AutoSize = True
        Me.lblNewFolderName.Location = New System.Drawing.Point(6, 48)
        Me.lblNewFolderName.Name = "lblNewFolderName"
        Me.lblNewFolderName.Size = New System.Drawing.Size(92, 13)
        Me.lblNewFolderName.TabIndex = 2
        Me.lblNewFolderName.Text = "New Folder Name"
        '
        'txtNewFolderName
        '
        Me.txtNewFolderName._DecimalPoint = True
        Me.txtNewFolderName._HighlightText = True
        Me.txtNewFolderName._KeyStrokes = selsaRio.ExtendedTextbox.KeystrokeOption.All
        Me.txtNewFolderName._MinusSign = True
        Me.txtNewFolderName._ThousandsSeparator = True
        Me.txtNewFolderName._TrimSpaces = False
        Me.txtNewFolderName.Location = New System.Drawing.Point(113, 45)
        Me.txtNewFolderName.Name = "txtNewFolderName"
        Me.txtNewFolderName.Size = New System.Drawing.Size(144, 20)
        Me.txtNewFolderName.TabIndex = 0
        '
        'txtFolderPath
        '
        Me.txtFolderPath.Location = New System.Drawing.Point(6, 19)
        Me.txtFolderPath.Name = "txtFolderPath"
        Me.txtFolderPath.ReadOnly = True
        Me.txtFolderPath.Size = New System.Drawing.Size(361, 20)
        Me.txtFolderPath.TabIndex = 0
        Me.txtFolderPath.TabStop = False
        '
        'grpFile
        '
        Me.grpFile.Controls.Add(Me.lblNewFileName)
        Me.grpFile.Controls.Add(Me.txtNewFileName)
        Me.grpFile.Controls.Add(Me.txtFilePath)
        Me.grpFile.Location = New System.Drawing.Point(12, 97)
        Me.grpFile.Name = "grpFile"
        Me.grpFile.Size = New System.Drawing.Size(373, 79)
        Me.grpFile.TabIndex = 1
        Me.grpFile.TabStop = False
        Me.grpFile.Text = "  File  "
        '
        'lblNewFileName
        '
        Me.lblNewFileName.AutoSize = True
        Me.lblNewFileName.Location = New System.Drawing.Point(6, 48)
        Me.lblNewFileName.Name = "lblNewFileName"
        Me.lblNewFileName.Size = New System.Drawing.Size(79, 13)
        Me.lblNewFileName.TabIndex = 5
        Me.lblNewFileName.Text = "New File Name"
        '
        'txtNewFileName
        '
        Me.txtNewFileName._DecimalPoint = True
        Me.txtNewFileName._HighlightText = True
        Me.txtNewFileName._KeyStrokes = selsaRio.ExtendedTextbox.KeystrokeOption.All
        Me.txtNewFileName._MinusSign = True
        Me.txtNewFileName._ThousandsSeparator = True
        Me.txtNewFileName._TrimSpaces = False
        Me.txtNewFileName.Location = New System.Drawing.Point(113, 45)
        Me.txtNewFileName.Name = "txtNewFileName"
        Me.txtNewFileName.Size = New System.Drawing.Size(144, 20)
        Me.txtNewFileName.TabIndex = 0
        '
        'txtFilePath
        '
        Me.txtFilePath.Location = New System.Drawing.Point(6, 19)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.ReadOnly = True
        Me.txtFilePath.Size = New System.Drawing.Size(361, 20)
        Me.txtFilePath.TabIndex = 3
        Me.txtFilePath.TabStop = False
        '
        'btnSkip
        '
        Me.btnSkip.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSkip.Image = CType(resources.GetObject("btnSkip.Image"), System.Drawing.Image)
        Me.btnSkip.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnSkip.Location = New System.Drawing.Point(215, 189)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Size = New System.Drawing.Size(82, 25)
        Me.btnSkip.TabIndex = 3
        Me.btnSkip.Text = "Skip"
        Me.btnSkip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSkip.UseVisualStyleBackColor = True
        '
        'F_Rename
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(397, 226)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnSkip)
        Me.Controls.Add(Me.grpFile)
        Me.Controls.Add(Me.grpFolder)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_Rename"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rename"
        Me.grpFolder.ResumeLayout(False)
        Me.grpFolder.PerformLayout()
        Me.grpFile.ResumeLayout(False)
        Me.grpFile.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grpFolder As System.Windows.Forms.GroupBox
    Friend WithEvents lblNewFolderName As System.Windows.Forms.Label
    Friend WithEvents txtNewFolderName As selsaRio.ExtendedTextbox
    Friend WithEvents txtFolderPath As System.Windows.Forms.TextBox
    Friend WithEvents grpFile As System.Windows.Forms.GroupBox
    Friend WithEvents lblNewFileName As System.Windows.Forms.Label
    Friend WithEvents txtNewFileName As selsaRio.ExtendedTextbox
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents btnSkip As System.Windows.Forms.Button
End Class
