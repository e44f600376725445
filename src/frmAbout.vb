Imports System.Reflection

Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & Application.ProductName
        Me.lblProductName.Text = Application.ProductName
        ' Shows two different numbers: the file version from Version() and only the build
        ' component of the assembly version. The two can disagree.
        Me.lblVersion.Text = String.Format("Version {0} (Build {1})", Version, Assembly.GetExecutingAssembly.GetName().Version.Build.ToString())
        Me.lblLicence.Text = CommonFunctions.GetRegistrationName()
        ' The year is taken from the clock at run time.
        Me.lblCopyright.Text = String.Format("Copyright (c) {0} Jane Example | www.author.example", Now.Year)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the Win32 file version resource of the running assembly's file, which is separate from
    ''' the assembly version.
    ''' </summary>
    Public Shared Function Version() As String
        Dim ass As Assembly = Assembly.GetExecutingAssembly()
        Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(ass.Location)
        Version = fvi.FileVersion
    End Function

    ''' <summary>
    ''' Converts the assembly version's build and revision into a date. For example, build 2 and
    ''' revision 1800 give the start date plus 2 days and 3600 seconds.
    ''' </summary>
    Public Shared Function BuildDate() As DateTime
        ' Constant that holds the date corresponding to a VS.NET version's 0 build and revision numbers: 31-Dec-1999
        ' Please note that the value is specified as 630822816000000000 ticks to prevent the compiler from inserting a binary constant.
        Dim startOfYear As DateTime = New DateTime(630822816000000000)
        ' Current version number of the assembly
        Dim ver As Version = Assembly.GetExecutingAssembly().GetName().Version
        ' The build number equals no of days passed since the 0 build day, 1-1-2000
        BuildDate = startOfYear.AddDays(ver.Build)
        ' The revision number equals no of half seconds passed since midnight
        BuildDate = BuildDate.AddSeconds(ver.Revision * 2)
        ' Adjust for daylight savings
        If TimeZone.IsDaylightSavingTime(BuildDate, TimeZone.CurrentTimeZone.GetDaylightChanges(BuildDate.Year)) Then
            BuildDate = BuildDate.AddHours(1)
        End If

    End Function
End Class
