Imports System.Diagnostics
Imports System.Reflection

Public Class StartTests

    <Fact>
    Public Sub StartRefusesOutsideADomainAndOpensTheMainWindowInOne()
        ' Kept so the Finally can restore the real logon domain for the other tests.
        Dim logon As String = Environment.GetEnvironmentVariable("USERDNSDOMAIN")
        Try
            Environment.SetEnvironmentVariable("USERDNSDOMAIN", Nothing)
            ' Run starts the application in this process and blocks in its message loop; the
            ' CloseForms timer closes what it opens, here the Error box expected without
            ' USERDNSDOMAIN, which lets Run return.
            Assert.Equal({"Error"}, CloseForms(Sub() Call New Global.thumbnailPhotoTool.My.MyApplication().Run({})))

            Environment.SetEnvironmentVariable("USERDNSDOMAIN", "EXAMPLE.LOCAL")
            ' With a domain set, the main window, captioned thumbnailPhoto Tool, opens instead.
            Assert.Equal({"thumbnailPhoto Tool"}, CloseForms(Sub() Call New Global.thumbnailPhotoTool.My.MyApplication().Run({})))
        Finally
            Environment.SetEnvironmentVariable("USERDNSDOMAIN", logon)
        End Try
    End Sub

    <Fact>
    Public Sub UserSettingsStartWithDefaultsAndKeepASavedChange()
        ' With no settings file, loading gives the defaults: FixedRatio, 1:1, 96 x 96.
        DeleteUserSettings()
        Dim settings As New UserSettings
        settings.LoadUserSettings()
        Assert.Equal(CommonFunctions.ImageSelectionMode.FixedRatio, settings.ImageSelectionMode)
        Assert.Equal({1, 1, 96, 96}, {settings.ImageSelectionModeFixedRatioX, settings.ImageSelectionModeFixedRatioY, settings.ImageSelectionModeWidth, settings.ImageSelectionModeHeight})

        settings.ImageSelectionMode = CommonFunctions.ImageSelectionMode.Normal
        settings.ImageSelectionModeWidth = 120
        settings.SaveUserSettings()

        Dim reread As New UserSettings
        reread.LoadUserSettings()
        Assert.Equal(CommonFunctions.ImageSelectionMode.Normal, reread.ImageSelectionMode)
        Assert.Equal(120, reread.ImageSelectionModeWidth)
        ' Height was not changed, so the reread still has the default 96 beside the saved width of
        ' 120.
        Assert.Equal(96, reread.ImageSelectionModeHeight)
    End Sub

    <Fact>
    Public Sub AboutShowsProductVersionAndTheDemoLicence()
        Using about As New frmAbout
            about.Show()
            Dim program As Assembly = GetType(frmAbout).Assembly
            ' Application.ProductName here is the test run's or the program's, by which one ran first.
            Assert.StartsWith("thumbnailPhotoTool", about.lblProductName.Text)
            ' The label joins the file version of the program's assembly with the Build part of
            ' its assembly version.
            Assert.Equal(String.Format("Version {0} (Build {1})", FileVersionInfo.GetVersionInfo(program.Location).FileVersion, program.GetName().Version.Build), about.lblVersion.Text)
            Assert.Contains("demo", about.lblLicence.Text, StringComparison.OrdinalIgnoreCase)
            Assert.StartsWith("Copyright (c) " & Now.Year, about.lblCopyright.Text)
        End Using
    End Sub
End Class
