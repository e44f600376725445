Imports System.Configuration

''' <summary>
''' Runs against the stand-in domain controller of stubs/ldap (stubs/ldap/start.sh starts it).
''' </summary>
Public Class DirectoryTests
    Implements IDisposable

    ''' <summary>
    ''' Only some tests show the default main window, but Dispose closes it after each test.
    ''' </summary>
    Private ReadOnly main As frmMain = Global.thumbnailPhotoTool.My.MyProject.Forms.frmMain

    Public Sub Dispose() Implements IDisposable.Dispose
        main.Close()
    End Sub

    ''' <summary>
    ''' ADUtils as the main window makes it.
    ''' </summary>
    Private Shared Function Directory() As ADUtils
        ' A fresh ADUtils per call reads defaultPartition at that moment, so a value changed by
        ' SetAppSetting applies from the next call on.
        Return New ADUtils(ConfigurationManager.AppSettings("defaultPartition"))
    End Function

    <Fact>
    Public Sub FindsUsersByAccountNameAndFullName()
        Using byAccount = Directory().FindUserByAccountName("U23456")
            Assert.Equal("Jane Doe", byAccount.Properties("cn").Value)
        End Using
        Using byName = Directory().FindUserByCN("Max Miller")
            Assert.Equal("U34567", byName.Properties("sAMAccountName").Value)
        End Using
        ' An account or name with no match gives Nothing rather than an exception.
        Assert.Null(Directory().FindUserByAccountName("U99999"))
        Assert.Null(Directory().FindUserByCN("Nobody Here"))
    End Sub

    <Fact>
    Public Sub FilterCharactersInAValueMatchNothing()
        ' Each value contains a character with meaning in an LDAP search filter; the test expects
        ' it to be matched as literal text, so neither a wildcard nor the added cn clause finds
        ' U12345 or anyone else.
        For Each value As String In {"U*", "*", "U12345)(cn=*", "\"}
            Assert.Null(Directory().FindUserByAccountName(value))
            Assert.Null(Directory().FindUserByCN(value))
        Next
    End Sub

    <Fact>
    Public Sub ConfiguredCredentialsAreUsedAndAWrongPasswordIsRefused()
        Using partition = Directory().GetDefaultPartition()
            Assert.Equal(ConfigurationManager.AppSettings("UseDifferentCredentials_Username"), partition.Username)
        End Using
        ' SetAppSetting returns the value it replaced; the Finally blocks put each value back in
        ' reverse order, because a change lasts for the rest of the run and would reach later
        ' tests.
        Dim password As String = SetAppSetting("UseDifferentCredentials_Password", "wrong")
        Try
            ' With the configured user and a wrong password the bind fails and the search throws.
            Assert.ThrowsAny(Of Exception)(Function() Directory().FindUserByAccountName("U12345"))

            ' The current logon, an anonymous bind here, is used and the wrong password ignored.
            Dim mode As String = SetAppSetting("currentDomainMode", "True")
            Try
                Using user = Directory().FindUserByAccountName("U12345")
                    Assert.Equal("John Smith", user.Properties("cn").Value)
                End Using
            Finally
                SetAppSetting("currentDomainMode", mode)
            End Try
        Finally
            SetAppSetting("UseDifferentCredentials_Password", password)
        End Try
    End Sub

    <Fact>
    Public Sub FindInTheMainWindowTriesTheFullNameAndReportsNoMatchAndErrors()
        main.Show()
        main.txtUserName.Text = "Max Miller"
        ' Max Miller is no account name, so the click falls back to the full name; an empty list
        ' means no message box was shown.
        Assert.Empty(CloseForms(Sub() main.btnFindUser.PerformClick()))
        Assert.Equal("Max Miller (U34567)", main.lblUserName.Text)

        main.txtUserName.Text = "Nobody"
        ' Nothing matches, so the click shows the Find User box and leaves the label reset.
        Assert.Equal({"Find User"}, CloseForms(Sub() main.btnFindUser.PerformClick()))
        Assert.Equal("No user selected", main.lblUserName.Text)

        ' The test expects a search against localhost port 1 to fail, so the click's Catch shows
        ' the Error box.
        Dim partition As String = SetAppSetting("defaultPartition", "localhost:1/DC=example,DC=local")
        Try
            main.txtUserName.Text = "U34567"
            Assert.Equal({"Error"}, CloseForms(Sub() main.btnFindUser.PerformClick()))
        Finally
            SetAppSetting("defaultPartition", partition)
        End Try
    End Sub

    <Fact>
    Public Sub SetImageInTheDemoLeavesTheThumbnailPhotoAsItWas()
        Dim before As Integer = Directory().FindUserByAccountName("U12345").Properties("thumbnailPhoto").Count
        main.Show()
        main.txtUserName.Text = "U12345"
        main.btnFindUser.PerformClick()
        Assert.Equal("John Smith (U12345)", main.lblUserName.Text)
        ' Puts a blank 96 x 64 preview in place and enables the button, as the crop window would,
        ' so only the demo check can stop the save.
        main.imgThumbnailPhoto.Image = New Bitmap(96, 64)
        main.btnSetUserTileImage.Enabled = True

        ' IsRegistered returns False, so the click shows the Demo box and exits before writing,
        ' leaving the count of thumbnailPhoto values unchanged.
        Assert.Equal({"Demo"}, CloseForms(Sub() main.btnSetUserTileImage.PerformClick()))
        Assert.Equal(before, Directory().FindUserByAccountName("U12345").Properties("thumbnailPhoto").Count)
    End Sub
End Class
