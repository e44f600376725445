''' <summary>
''' Dialog for editing how images are selected: Normal, fixed ratio or fixed size, each with its own
''' numbers. Load reads the stored settings into a UserSettings object held in the userSettings
''' field, ticks the box for the stored mode and enables only the text boxes that mode uses. The
''' three CheckedChanged handlers write a new mode to that object at once. The four numbers are
''' copied in only on Save, which then persists everything. Cancel closes without calling
''' SaveUserSettings, so a mode picked in the dialog is not written.
''' </summary>
Public Class frmImageSelectionToolOptions
    Private userSettings As UserSettings = Nothing

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Abort ... close dialog
        Me.Close()
    End Sub

    Private Sub frmImageSelectionToolOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The field starts as Nothing, so the object is created here. The CheckedChanged handlers
        ' use it without a check and depend on it existing.
        If userSettings Is Nothing Then userSettings = New UserSettings

        ' When loading returns False, no mode is ticked and the boxes keep their designer text.
        ' Save would still parse and store that text.
        If userSettings.LoadUserSettings() = True Then
            If userSettings.ImageSelectionMode = CommonFunctions.ImageSelectionMode.Normal Then
                ' If this changes the tick, the CheckedChanged handler below also runs and sets
                ' the same Enabled states and mode. The explicit lines cover the case where the
                ' box was already ticked and no event fires.
                Me.chkSelectionModeNormal.Checked = True

                Me.txtImageSelectionRatioX.Enabled = False
                Me.txtImageSelectionRatioY.Enabled = False
                Me.txtImageSelectionHeight.Enabled = False
                Me.txtImageSelectionWidth.Enabled = False
            ElseIf userSettings.ImageSelectionMode = CommonFunctions.ImageSelectionMode.FixedRatio Then
                Me.chkSelectionModeFixedRatio.Checked = True

                Me.txtImageSelectionRatioX.Enabled = True
                Me.txtImageSelectionRatioY.Enabled = True
                Me.txtImageSelectionHeight.Enabled = False
                Me.txtImageSelectionWidth.Enabled = False
            ElseIf userSettings.ImageSelectionMode = CommonFunctions.ImageSelectionMode.FixedSize Then
                Me.chkSelectionModeFixedSize.Checked = True

                Me.txtImageSelectionRatioX.Enabled = False
                Me.txtImageSelectionRatioY.Enabled = False
                Me.txtImageSelectionHeight.Enabled = True
                Me.txtImageSelectionWidth.Enabled = True
            End If

            ' All four values are filled in whatever the mode, so switching modes shows the stored
            ' numbers in the boxes it enables.
            Me.txtImageSelectionRatioX.Text = userSettings.ImageSelectionModeFixedRatioX.ToString()
            Me.txtImageSelectionRatioY.Text = userSettings.ImageSelectionModeFixedRatioY.ToString()
            Me.txtImageSelectionHeight.Text = userSettings.ImageSelectionModeHeight.ToString()
            Me.txtImageSelectionWidth.Text = userSettings.ImageSelectionModeWidth.ToString()
        End If
    End Sub

    Private Sub chkSelectionModeFixedRatio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectionModeFixedRatio.CheckedChanged
        ' Only a box becoming ticked does anything. Unticking leaves the stored mode and the
        ' enabled boxes unchanged.
        If chkSelectionModeFixedRatio.Checked = True Then
            Me.txtImageSelectionRatioX.Enabled = True
            Me.txtImageSelectionRatioY.Enabled = True
            Me.txtImageSelectionHeight.Enabled = False
            Me.txtImageSelectionWidth.Enabled = False

            userSettings.ImageSelectionMode = CommonFunctions.ImageSelectionMode.FixedRatio
        End If
    End Sub

    Private Sub chkSelectionModeFixedSize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectionModeFixedSize.CheckedChanged
        If chkSelectionModeFixedSize.Checked = True Then
            Me.txtImageSelectionRatioX.Enabled = False
            Me.txtImageSelectionRatioY.Enabled = False
            Me.txtImageSelectionHeight.Enabled = True
            Me.txtImageSelectionWidth.Enabled = True

            userSettings.ImageSelectionMode = CommonFunctions.ImageSelectionMode.FixedSize
        End If
    End Sub

    Private Sub chkSelectionModeNormal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectionModeNormal.CheckedChanged
        If chkSelectionModeNormal.Checked = True Then
            Me.txtImageSelectionRatioX.Enabled = False
            Me.txtImageSelectionRatioY.Enabled = False
            Me.txtImageSelectionHeight.Enabled = False
            Me.txtImageSelectionWidth.Enabled = False

            userSettings.ImageSelectionMode = CommonFunctions.ImageSelectionMode.Normal
        End If
    End Sub

    ''' <summary>
    ''' All four boxes are read even when disabled, so every value is saved whatever the mode. On
    ''' empty or non-numeric text nothing is saved, and the dialog stays open to correct it.
    ''' </summary>
    Private Sub btnSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSettings.Click
        'Save user settings ... close dialog
        Try
            ' CInt rounds text such as "12.6" to 13 and throws on empty or non-numeric text.
            ' Assignments are made in order, so a failure on Height leaves the new ratios in
            ' memory unsaved.
            userSettings.ImageSelectionModeFixedRatioX = CInt(Me.txtImageSelectionRatioX.Text)
            userSettings.ImageSelectionModeFixedRatioY = CInt(Me.txtImageSelectionRatioY.Text)
            userSettings.ImageSelectionModeHeight = CInt(Me.txtImageSelectionHeight.Text)
            userSettings.ImageSelectionModeWidth = CInt(Me.txtImageSelectionWidth.Text)
        Catch ex As Exception
            MsgBox("(SaveSettings)" & vbNewLine & ex.Message, vbExclamation, "Error")
            ' Clears the OK that the Save button set, so the dialog does not close.
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End Try
        ' The mode needs no copying here because the CheckedChanged handlers have already stored
        ' it.
        userSettings.SaveUserSettings()
        Me.Close()
    End Sub


End Class
