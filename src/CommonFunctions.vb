''' <summary>
''' Helpers shared by the forms: the selection modes, the domain check and the licence check.
''' </summary>
Public Module CommonFunctions

    ''' <summary>
    ''' No member is 0, because UserSettings.LoadUserSettings takes 0 as "not set".
    ''' </summary>
    Public Enum ImageSelectionMode
        Normal = 1
        FixedRatio = 2
        FixedSize = 3
    End Enum

    ''' <summary>
    ''' Windows sets USERDNSDOMAIN for a domain logon, so an empty or missing value means the computer
    ''' is not in a domain.
    ''' </summary>
    Public Function IsDomainMember() As Boolean
        Return Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("USERDNSDOMAIN"))
    End Function

    ''' <summary>
    ''' The maker's key check is not among these files, so this copy always runs as the unregistered
    ''' demo.
    ''' </summary>
    Public Function IsRegistered() As Boolean
        Return False
    End Function

    Public Function GetRegistrationName() As String
        Return "Unregistered demo version"
    End Function

End Module
