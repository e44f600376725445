Imports System.Configuration

''' <summary>
''' The directory credentials from the appSettings of App.config.
''' </summary>
Public Class AppSettings
    Public Property UseDifferentCredentials As Boolean
    Public Property UseDifferentCredentials_Username As String
    Public Property UseDifferentCredentials_Password As String

    ''' <summary>
    ''' False when a key is missing or UseDifferentCredentials is not True or False.
    ''' </summary>
    Public Function LoadAppSettings() As Boolean
        Try
            UseDifferentCredentials = Boolean.Parse(ConfigurationManager.AppSettings("UseDifferentCredentials"))
            UseDifferentCredentials_Username = ConfigurationManager.AppSettings("UseDifferentCredentials_Username")
            UseDifferentCredentials_Password = ConfigurationManager.AppSettings("UseDifferentCredentials_Password")
            Return UseDifferentCredentials_Username IsNot Nothing AndAlso UseDifferentCredentials_Password IsNot Nothing
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
