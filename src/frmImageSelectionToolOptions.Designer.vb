<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImageSelectionToolOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImageSelectionToolOptions))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtImageSelectionHeight = New System.Windows.Forms.TextBox
        Me.txtImageSelectionWidth = New System.Windows.Forms.TextBox
        Me.txtImageSelectionRatioY = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtImageSelectionRatioX = New System.Windows.Forms.TextBox
        Me.chkSelectionModeFixedSize = New System.Windows.Forms.RadioButton
        Me.chkSelectionModeFixedRatio = New System.Windows.Forms.RadioButton
        Me.chkSelectionModeNormal = New System.Windows.Forms.RadioButton
        Me.btnSaveSettings = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtImageSelectionHeight)
        Me.GroupBox1.Controls.Add(Me.txtImageSelectionWidth)
        Me.GroupBox1.Controls.Add(Me.txtImageSelectionRatioY)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtImageSelectionRatioX)
        Me.GroupBox1.Controls.Add(Me.chkSelectionModeFixedSize)
        Me.GroupBox1.Controls.Add(Me.chkSelectionModeFixedRatio)
        Me.GroupBox1.Controls.Add(Me.chkSelectionModeNormal)
        Me.GroupBox1.Font = Nothing
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'txtImageSelectionHeight
        '
        Me.txtImageSelectionHeight.AccessibleDescription = Nothing
        Me.txtImageSelectionHeight.AccessibleName = Nothing
        resources.ApplyResources(Me.txtImageSelectionHeight, "txtImageSelectionHeight")
        Me.txtImageSelectionHeight.BackgroundImage = Nothing
        Me.txtImageSelectionHeight.Font = Nothing
        Me.txtImageSelectionHeight.Name = "txtImageSelectionHeight"
        '
        'txtImageSelectionWidth
        '
        Me.txtImageSelectionWidth.AccessibleDescription = Nothing
        Me.txtImageSelectionWidth.AccessibleName = Nothing
        resources.ApplyResources(Me.txtImageSelectionWidth, "txtImageSelectionWidth")
        Me.txtImageSelectionWidth.BackgroundImage = Nothing
        Me.txtImageSelectionWidth.Font = Nothing
        Me.txtImageSelectionWidth.Name = "txtImageSelectionWidth"
        '
        'txtImageSelectionRatioY
        '
        Me.txtImageSelectionRatioY.AccessibleDescription = Nothing
        Me.txtImageSelectionRatioY.AccessibleName = Nothing
        resources.ApplyResources(Me.txtImageSelectionRatioY, "txtImageSelectionRatioY")
        Me.txtImageSelectionRatioY.BackgroundImage = Nothing
        Me.txtImageSelectionRatioY.Font = Nothing
        Me.txtImageSelectionRatioY.Name = "txtImageSelectionRatioY"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'txtImageSelectionRatioX
        '
        Me.txtImageSelectionRatioX.AccessibleDescription = Nothing
        Me.txtImageSelectionRatioX.AccessibleName = Nothing
        resources.ApplyResources(Me.txtImageSelectionRatioX, "txtImageSelectionRatioX")
        Me.txtImageSelectionRatioX.BackgroundImage = Nothing
        Me.txtImageSelectionRatioX.Font = Nothing
        Me.txtImageSelectionRatioX.Name = "txtImageSelectionRatioX"
        '
        'chkSelectionModeFixedSize
        '
        Me.chkSelectionModeFixedSize.AccessibleDescription = Nothing
        Me.chkSelectionModeFixedSize.AccessibleName = Nothing
        resources.ApplyResources(Me.chkSelectionModeFixedSize, "chkSelectionModeFixedSize")
        Me.chkSelectionModeFixedSize.BackgroundImage = Nothing
        Me.chkSelectionModeFixedSize.Font = Nothing
        Me.chkSelectionModeFixedSize.Name = "chkSelectionModeFixedSize"
        Me.chkSelectionModeFixedSize.TabStop = True
        Me.chkSelectionModeFixedSize.UseVisualStyleBackColor = True
        '
        'chkSelectionModeFixedRatio
        '
        Me.chkSelectionModeFixedRatio.AccessibleDescription = Nothing
        Me.chkSelectionModeFixedRatio.AccessibleName = Nothing
        resources.ApplyResources(Me.chkSelectionModeFixedRatio, "chkSelectionModeFixedRatio")
        Me.chkSelectionModeFixedRatio.BackgroundImage = Nothing
        Me.chkSelectionModeFixedRatio.Font = Nothing
        Me.chkSelectionModeFixedRatio.Name = "chkSelectionModeFixedRatio"
        Me.chkSelectionModeFixedRatio.TabStop = True
        Me.chkSelectionModeFixedRatio.UseVisualStyleBackColor = True
        '
        'chkSelectionModeNormal
        '
        Me.chkSelectionModeNormal.AccessibleDescription = Nothing
        Me.chkSelectionModeNormal.AccessibleName = Nothing
        resources.ApplyResources(Me.chkSelectionModeNormal, "chkSelectionModeNormal")
        Me.chkSelectionModeNormal.BackgroundImage = Nothing
        Me.chkSelectionModeNormal.Font = Nothing
        Me.chkSelectionModeNormal.Name = "chkSelectionModeNormal"
        Me.chkSelectionModeNormal.TabStop = True
        Me.chkSelectionModeNormal.UseVisualStyleBackColor = True
        '
        'btnSaveSettings
        '
        Me.btnSaveSettings.AccessibleDescription = Nothing
        Me.btnSaveSettings.AccessibleName = Nothing
        resources.ApplyResources(Me.btnSaveSettings, "btnSaveSettings")
        Me.btnSaveSettings.BackgroundImage = Nothing
        Me.btnSaveSettings.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSaveSettings.Font = Nothing
        Me.btnSaveSettings.Name = "btnSaveSettings"
        Me.btnSaveSettings.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = Nothing
        Me.btnCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.BackgroundImage = Nothing
        Me.btnCancel.Font = Nothing
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmImageSelectionToolOptions
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSaveSettings)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImageSelectionToolOptions"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSelectionModeFixedSize As System.Windows.Forms.RadioButton
    Friend WithEvents chkSelectionModeFixedRatio As System.Windows.Forms.RadioButton
    Friend WithEvents chkSelectionModeNormal As System.Windows.Forms.RadioButton
    Friend WithEvents txtImageSelectionRatioY As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtImageSelectionRatioX As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtImageSelectionHeight As System.Windows.Forms.TextBox
    Friend WithEvents txtImageSelectionWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSaveSettings As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
