' Builds LDAP directory entries rooted at one partition and searches that partition for a single
' user, either by common name or by account name. The constructor loads the shared settings and
' copies the alternate-credential values. CreateDirectoryEntry applies those values, and both
' search methods start from it through GetDefaultPartition. Search input is escaped before it goes
' into the filter.
Imports System.DirectoryServices
Imports System.DirectoryServices.ActiveDirectory
Imports System.Text

Public Class ADUtils
    ''' <summary>
    ''' Shared by all instances and created once, but LoadAppSettings still runs on every
    ''' construction.
    ''' </summary>
    Private Shared applicationSettings As AppSettings = Nothing
    Private Property DefaultPartition As String
    Private Property UseDifferentCredentials As Boolean
    Private Property UseDifferentCredentials_Username As String
    Private Property UseDifferentCredentials_Password As String

    Public Sub New(_defaultPartition As String) 'NOTE: expects LDAP path. for example "DC=mydomain,DC=local"
        DefaultPartition = _defaultPartition

        If applicationSettings Is Nothing Then
            applicationSettings = New AppSettings()
        End If

        ' If loading fails, the username and password stay Nothing and alternate credentials are
        ' off.
        If applicationSettings.LoadAppSettings() Then
            UseDifferentCredentials = applicationSettings.UseDifferentCredentials
            UseDifferentCredentials_Username = applicationSettings.UseDifferentCredentials_Username
            UseDifferentCredentials_Password = applicationSettings.UseDifferentCredentials_Password
        Else
            UseDifferentCredentials = False
        End If
    End Sub

    Public Function CreateDirectoryEntry(ByVal path As String) As DirectoryEntry
        Dim dirEntry = New DirectoryEntry(String.Format("LDAP://{0}", path))
        ' The config must hold currentDomainMode as True or False; when True, the entry binds as
        ' the current user and any stored credentials are ignored.
        If Not Convert.ToBoolean(System.Configuration.ConfigurationManager.AppSettings("currentDomainMode").ToString) Then
            If UseDifferentCredentials Then
                ' Either value being non-empty is enough, so a username with an empty password is
                ' still applied.
                If (Not String.IsNullOrEmpty(UseDifferentCredentials_Username)) Or (Not String.IsNullOrEmpty(UseDifferentCredentials_Password)) Then
                    dirEntry.Username = UseDifferentCredentials_Username
                    dirEntry.Password = UseDifferentCredentials_Password
                End If
            End If
        End If
        Return dirEntry
    End Function

    Public Function GetDefaultPartition() As DirectoryEntry
        Return CreateDirectoryEntry(DefaultPartition)
    End Function

    Public Function FindUserByCN(ByVal userRDN As String) As DirectoryEntry 'userRDN should be like that: "First Last".
        ' The partition root is disposed when the Using block exits, after the matching entry has
        ' been fetched.
        Using rootOrganizationalUnit = GetDefaultPartition()
            Dim search As DirectorySearcher = New DirectorySearcher(rootOrganizationalUnit, String.Format("(cn={0})", EscapeLdapFilterValue(userRDN)), New String() {"cn"}, SearchScope.Subtree)
            ' FindOne returns only the first match, so duplicate names yield just one of the
            ' entries.
            Dim result As SearchResult = search.FindOne()

            Return If(result IsNot Nothing, result.GetDirectoryEntry(), Nothing)
        End Using
    End Function

    Public Function FindUserByAccountName(ByVal accountName As String) As DirectoryEntry 'accountName should be like that: "U12345"
        Using rootOrganizationalUnit = GetDefaultPartition()
            Dim search As DirectorySearcher = New DirectorySearcher(rootOrganizationalUnit, String.Format("(sAMAccountName={0})", EscapeLdapFilterValue(accountName)), New String() {"sAMAccountName"}, SearchScope.Subtree)
            Dim result As SearchResult = search.FindOne()

            Return If(result IsNot Nothing, result.GetDirectoryEntry(), Nothing)
        End Using
    End Function

    ''' <summary>
    ''' Replaces each filter-special character with a backslash and two lowercase hex digits, e.g.
    ''' "a*b" becomes "a\2ab" and "(" becomes "\28". Null or empty input comes back unchanged, which
    ''' gives a filter such as "(cn=)".
    ''' </summary>
    Private Shared Function EscapeLdapFilterValue(ByVal value As String) As String
        If String.IsNullOrEmpty(value) Then Return value
        Dim sb As New StringBuilder()
        For Each ch As Char In value
            Select Case ch
                Case "\"c, "*"c, "("c, ")"c, ChrW(0)
                    sb.Append("\" & AscW(ch).ToString("x2"))
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString()
    End Function
End Class
