<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonOpenImage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonSetImage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonAbout = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.btnFindUser = New System.Windows.Forms.Button()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.imgThumbnailPhoto = New System.Windows.Forms.PictureBox()
        Me.lblPreviewText = New System.Windows.Forms.Label()
        Me.btnSetUserTileImage = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.imgThumbnailPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonOpenImage, Me.ToolStripButtonSetImage, Me.ToolStripSeparator1, Me.ToolStripButtonAbout})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'ToolStripButtonOpenImage
        '
        resources.ApplyResources(Me.ToolStripButtonOpenImage, "ToolStripButtonOpenImage")
        Me.ToolStripButtonOpenImage.Name = "ToolStripButtonOpenImage"
        '
        'ToolStripButtonSetImage
        '
        resources.ApplyResources(Me.ToolStripButtonSetImage, "ToolStripButtonSetImage")
        Me.ToolStripButtonSetImage.Enabled = False
        Me.ToolStripButtonSetImage.Name = "ToolStripButtonSetImage"
        '
        'ToolStripSeparator1
        '
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ToolStripButtonAbout
        '
        resources.ApplyResources(Me.ToolStripButtonAbout, "ToolStripButtonAbout")
        Me.ToolStripButtonAbout.Name = "ToolStripButtonAbout"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtUserName
        '
        resources.ApplyResources(Me.txtUserName, "txtUserName")
        Me.txtUserName.Name = "txtUserName"
        '
        'btnFindUser
        '
        resources.ApplyResources(Me.btnFindUser, "btnFindUser")
        Me.btnFindUser.Name = "btnFindUser"
        Me.btnFindUser.UseVisualStyleBackColor = True
        '
        'lblUserName
        '
        resources.ApplyResources(Me.lblUserName, "lblUserName")
        Me.lblUserName.Name = "lblUserName"
        '
        'imgThumbnailPhoto
        '
        resources.ApplyResources(Me.imgThumbnailPhoto, "imgThumbnailPhoto")
        Me.imgThumbnailPhoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgThumbnailPhoto.Name = "imgThumbnailPhoto"
        Me.imgThumbnailPhoto.TabStop = False
        '
        'lblPreviewText
        '
        resources.ApplyResources(Me.lblPreviewText, "lblPreviewText")
        Me.lblPreviewText.Name = "lblPreviewText"
        '
        'btnSetUserTileImage
        '
        resources.ApplyResources(Me.btnSetUserTileImage, "btnSetUserTileImage")
        Me.btnSetUserTileImage.Enabled = False
        Me.btnSetUserTileImage.Name = "btnSetUserTileImage"
        Me.btnSetUserTileImage.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        resources.ApplyResources(Me.OpenFileDialog1, "OpenFileDialog1")
        '
        'frmMain
        '
        Me.AcceptButton = Me.btnFindUser
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnSetUserTileImage)
        Me.Controls.Add(Me.lblPreviewText)
        Me.Controls.Add(Me.imgThumbnailPhoto)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.btnFindUser)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.imgThumbnailPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonOpenImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonSetImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonAbout As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents btnFindUser As System.Windows.Forms.Button
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents imgThumbnailPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents lblPreviewText As System.Windows.Forms.Label
    Friend WithEvents btnSetUserTileImage As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
