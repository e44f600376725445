Imports System.Configuration
Imports System.DirectoryServices
Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' Main window. Finds the user in the directory, opens a picture in the crop window (frmImage), and
''' sets the preview that frmImage puts into imgThumbnailPhoto as the user's thumbnailPhoto.
''' </summary>
Public Class frmMain
    'The user that Find found last; Nothing until a user is found
    Private currentUser As DirectoryEntry

    Private Sub ToolStripButtonOpenImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOpenImage.Click
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Try
            frmImage.RawImage.Image = Image.FromFile(OpenFileDialog1.FileName)
            frmImage.Show()
        Catch ex As Exception
            MsgBox("(OpenImage)" & vbNewLine & ex.Message, vbCritical, "Error")
        End Try
    End Sub

    Private Sub ToolStripButtonAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAbout.Click
        frmAbout.ShowDialog()
    End Sub

    ''' <summary>
    ''' Tries the text as an account name first, then as a full name. A search that matches nothing
    ''' or fails leaves no current user.
    ''' </summary>
    Private Sub btnFindUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUser.Click
        If currentUser IsNot Nothing Then currentUser.Dispose()
        currentUser = Nothing
        lblUserName.Text = "No user selected"
        Try
            Dim directory As New ADUtils(ConfigurationManager.AppSettings("defaultPartition"))
            currentUser = directory.FindUserByAccountName(txtUserName.Text)
            If currentUser Is Nothing Then currentUser = directory.FindUserByCN(txtUserName.Text)
            If currentUser Is Nothing Then
                MsgBox("No user matches """ & txtUserName.Text & """.", MsgBoxStyle.Information, "Find User")
            Else
                lblUserName.Text = String.Format("{0} ({1})", currentUser.Properties("cn").Value, currentUser.Properties("sAMAccountName").Value)
            End If
        Catch ex As Exception
            MsgBox("(FindUser)" & vbNewLine & ex.Message, vbCritical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' The demo watermarks the preview and does not save it.
    ''' </summary>
    Private Sub SetImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSetImage.Click, btnSetUserTileImage.Click
        If Not CommonFunctions.IsRegistered() Then
            MsgBox("This is the unregistered demo: the preview cannot be set as the user's picture.", MsgBoxStyle.Exclamation, "Demo")
            Exit Sub
        End If
        If currentUser Is Nothing Then
            MsgBox("Find a user first.", MsgBoxStyle.Information, "Set Image")
            Exit Sub
        End If
        Try
            Using jpeg As New MemoryStream()
                imgThumbnailPhoto.Image.Save(jpeg, ImageFormat.Jpeg)
                currentUser.Properties("thumbnailPhoto").Value = jpeg.ToArray()
            End Using
            currentUser.CommitChanges()
            MsgBox("The picture was set for " & lblUserName.Text & ".", MsgBoxStyle.Information, "Set Image")
        Catch ex As Exception
            MsgBox("(SetImage)" & vbNewLine & ex.Message, vbCritical, "Error")
        End Try
    End Sub
End Class
