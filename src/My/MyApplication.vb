' Cancels startup with an error box unless the computer belongs to a domain, so the application
' only runs on domain-joined machines.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            If Global.thumbnailPhotoTool.CommonFunctions.IsDomainMember() Then Return
            MsgBox("Your Computer is not a member of a Domain. You cannot use this Application in a non Domain Environment.", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End Sub

    End Class

End Namespace
