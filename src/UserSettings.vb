' Keeps a handful of image-selection preferences (mode, fixed ratio X and Y, height, width) and
' persists them as XML in a per-user isolated storage file. Each property setter raises a shared
' dirty flag only when the value really changes, and SaveUserSettings writes the file only while
' that flag is set. LoadUserSettings reads the file, fills zero-valued settings with defaults, and
' then calls SaveUserSettings, so the file is created and filled on first use.
Imports System
Imports System.IO
Imports System.IO.IsolatedStorage
Imports System.Xml.Serialization

Imports Microsoft.VisualBasic

Public Class UserSettings

    ''' <summary>
    ''' Dirty flag shared by every setter and by the defaulting in LoadUserSettings; nothing clears
    ''' it, so after the first change it stays True for the life of the instance.
    ''' </summary>
    Private userSettingsChanged As Boolean

#Region " ImageSelectionMode "
    Private m_ImageSelectionMode As CommonFunctions.ImageSelectionMode
    Public Property ImageSelectionMode() As CommonFunctions.ImageSelectionMode
        Get
            Return m_ImageSelectionMode
        End Get
        Set(ByVal fValue As CommonFunctions.ImageSelectionMode)
            ' Assigning the current value again leaves the dirty flag untouched, so repeated
            ' identical assignments cause no extra writes.
            If fValue <> m_ImageSelectionMode Then
                m_ImageSelectionMode = fValue
                userSettingsChanged = True
            End If
        End Set
    End Property
#End Region
#Region " ImageSelectionModeFixedRatioX "
    Private m_ImageSelectionModeFixedRatioX As Integer
    Public Property ImageSelectionModeFixedRatioX() As Integer
        Get
            Return m_ImageSelectionModeFixedRatioX
        End Get
        Set(ByVal fValue As Integer)
            If fValue <> m_ImageSelectionModeFixedRatioX Then
                m_ImageSelectionModeFixedRatioX = fValue
                userSettingsChanged = True
            End If
        End Set
    End Property
#End Region
#Region " ImageSelectionModeFixedRatioY "
    Private m_ImageSelectionModeFixedRatioY As Integer
    Public Property ImageSelectionModeFixedRatioY() As Integer
        Get
            Return m_ImageSelectionModeFixedRatioY
        End Get
        Set(ByVal fValue As Integer)
            If fValue <> m_ImageSelectionModeFixedRatioY Then
                m_ImageSelectionModeFixedRatioY = fValue
                userSettingsChanged = True
            End If
        End Set
    End Property
#End Region
#Region " ImageSelectionModeHeight "
    Private m_ImageSelectionModeHeight As Integer
    Public Property ImageSelectionModeHeight() As Integer
        Get
            Return m_ImageSelectionModeHeight
        End Get
        Set(ByVal fValue As Integer)
            If fValue <> m_ImageSelectionModeHeight Then
                m_ImageSelectionModeHeight = fValue
                userSettingsChanged = True
            End If
        End Set
    End Property
#End Region
#Region " ImageSelectionModeWidth "
    Private m_ImageSelectionModeWidth As Integer
    Public Property ImageSelectionModeWidth() As Integer
        Get
            Return m_ImageSelectionModeWidth
        End Get
        Set(ByVal fValue As Integer)
            If fValue <> m_ImageSelectionModeWidth Then
                m_ImageSelectionModeWidth = fValue
                userSettingsChanged = True
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Returns the dirty flag itself, so True means a write was attempted, not that it succeeded.
    ''' </summary>
    Public Function SaveUserSettings() As Boolean

        If userSettingsChanged Then
            Dim SerializeTool As XmlSerializer = Nothing

            ' Load and save both use this same user-and-domain store and the file name
            ' "UserSettings.config", so they read and write one shared file.
            Dim userStoreFile As IsolatedStorageFile = IsolatedStorageFile.GetUserStoreForDomain()

            ' Truncate needs an existing file; LoadUserSettings opens it with OpenOrCreate before
            ' it calls this method, which makes sure the file exists.
            Dim userStream As New IsolatedStorageFileStream("UserSettings.config", FileMode.Truncate, FileAccess.Write, userStoreFile)

            Dim userWriter As StreamWriter = Nothing

            Try
                userWriter = New StreamWriter(userStream)

                SerializeTool = New XmlSerializer(GetType(UserSettings))

                ' XmlSerializer writes only public read/write properties, so the private dirty
                ' flag is never stored.
                SerializeTool.Serialize(userWriter, Me)
            Catch ex As Exception
                ' Any serialization error is shown to the user and is not rethrown.
                MsgBox("(SaveUserSettings)" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Error")
            Finally
                userStream.Dispose()
                userStream.Close()
            End Try

        End If

        Return userSettingsChanged

    End Function

    ''' <summary>
    ''' Always returns True, whether or not the file could be read.
    ''' </summary>
    Public Function LoadUserSettings() As Boolean

        Dim SerializeTool As XmlSerializer = Nothing

        ' Initially Set DefaultSettings To Success
        LoadUserSettings = True

        Dim userStoreFile As IsolatedStorageFile = IsolatedStorageFile.GetUserStoreForDomain()

        ' OpenOrCreate makes an empty file on first run; deserializing that empty stream throws,
        ' the exception is swallowed, and the fields keep their current values.
        Dim userStream As New IsolatedStorageFileStream("UserSettings.config", FileMode.OpenOrCreate, FileAccess.Read, userStoreFile)

        Dim fReturn As UserSettings

        Try
            SerializeTool = New XmlSerializer(GetType(UserSettings))

            If userStream IsNot Nothing Then
                fReturn = CType(SerializeTool.Deserialize(userStream), UserSettings)

                ' Copying into the backing fields, not the properties, keeps loaded values from
                ' setting the dirty flag.
                m_ImageSelectionMode = fReturn.m_ImageSelectionMode
                m_ImageSelectionModeFixedRatioX = fReturn.m_ImageSelectionModeFixedRatioX
                m_ImageSelectionModeFixedRatioY = fReturn.m_ImageSelectionModeFixedRatioY
                m_ImageSelectionModeHeight = fReturn.m_ImageSelectionModeHeight
                m_ImageSelectionModeWidth = fReturn.m_ImageSelectionModeWidth

                LoadUserSettings = True
            End If
        Catch ex As Exception
        Finally
            userStream.Dispose()
            userStream.Close()
        End Try

        ' Default Some Settings if not previously Set
        If m_ImageSelectionMode = 0 Then
            ' Zero counts as "unset", so a stored 0 is never kept. Example: on a first run with an
            ' empty file, all five fields are 0 and become FixedRatio, 1:1 and 96 by 96, and the
            ' dirty flag is raised.
            m_ImageSelectionMode = CommonFunctions.ImageSelectionMode.FixedRatio
            userSettingsChanged = True
        End If

        If m_ImageSelectionModeFixedRatioX = 0 Then
            m_ImageSelectionModeFixedRatioX = 1
            userSettingsChanged = True
        End If

        If m_ImageSelectionModeFixedRatioY = 0 Then
            m_ImageSelectionModeFixedRatioY = 1
            userSettingsChanged = True
        End If

        If m_ImageSelectionModeHeight = 0 Then
            m_ImageSelectionModeHeight = 96
            userSettingsChanged = True
        End If

        If m_ImageSelectionModeWidth = 0 Then
            m_ImageSelectionModeWidth = 96
            userSettingsChanged = True
        End If

        ' Stores any defaults just applied; its return value is ignored.
        SaveUserSettings()

    End Function

End Class
