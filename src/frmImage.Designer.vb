<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImage))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1ImageSelectionToolSettings = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2SelectAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonClose = New System.Windows.Forms.ToolStripButton()
        Me.RawImage = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.RawImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AccessibleDescription = Nothing
        Me.ToolStrip1.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.BackgroundImage = Nothing
        Me.ToolStrip1.Font = Nothing
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1ImageSelectionToolSettings, Me.ToolStripButton2SelectAll, Me.ToolStripSeparator1, Me.ToolStripButtonClose})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'ToolStripButton1ImageSelectionToolSettings
        '
        Me.ToolStripButton1ImageSelectionToolSettings.AccessibleDescription = Nothing
        Me.ToolStripButton1ImageSelectionToolSettings.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButton1ImageSelectionToolSettings, "ToolStripButton1ImageSelectionToolSettings")
        Me.ToolStripButton1ImageSelectionToolSettings.BackgroundImage = Nothing
        Me.ToolStripButton1ImageSelectionToolSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1ImageSelectionToolSettings.Name = "ToolStripButton1ImageSelectionToolSettings"
        '
        'ToolStripButton2SelectAll
        '
        Me.ToolStripButton2SelectAll.AccessibleDescription = Nothing
        Me.ToolStripButton2SelectAll.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButton2SelectAll, "ToolStripButton2SelectAll")
        Me.ToolStripButton2SelectAll.BackgroundImage = Nothing
        Me.ToolStripButton2SelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2SelectAll.Name = "ToolStripButton2SelectAll"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.AccessibleDescription = Nothing
        Me.ToolStripSeparator1.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ToolStripButtonClose
        '
        Me.ToolStripButtonClose.AccessibleDescription = Nothing
        Me.ToolStripButtonClose.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButtonClose, "ToolStripButtonClose")
        Me.ToolStripButtonClose.BackgroundImage = Nothing
        Me.ToolStripButtonClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonClose.Name = "ToolStripButtonClose"
        '
        'RawImage
        '
        Me.RawImage.AccessibleDescription = Nothing
        Me.RawImage.AccessibleName = Nothing
        resources.ApplyResources(Me.RawImage, "RawImage")
        Me.RawImage.BackgroundImage = Nothing
        Me.RawImage.Font = Nothing
        Me.RawImage.ImageLocation = Nothing
        Me.RawImage.Name = "RawImage"
        Me.RawImage.TabStop = False
        '
        'frmImage
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.RawImage)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImage"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.RawImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents RawImage As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1ImageSelectionToolSettings As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2SelectAll As System.Windows.Forms.ToolStripButton

End Class
