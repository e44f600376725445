Imports System.Configuration
Imports System.IO.IsolatedStorage
Imports System.Reflection
Imports System.Security.Policy

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests do in place of a user: answer dialogs, move the mouse, change the settings.
''' </summary>
Friend Module Helpers

    ''' <summary>
    ''' Runs action and closes every form that it opens (message boxes too); returns the captions
    ''' of the forms it closed, in order.
    ''' </summary>
    Function CloseForms(ByVal action As Action) As List(Of String)
        Dim captions As New List(Of String)
        Dim before As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        Using closer As New Timer With {.Interval = 300}
            AddHandler closer.Tick, Sub()
                                        For Each open As Form In Application.OpenForms.Cast(Of Form).Except(before).ToList()
                                            captions.Add(open.Text)
                                            open.Close()
                                        Next
                                    End Sub
            closer.Start()
            action()
        End Using
        Return captions
    End Function

    ''' <summary>
    ''' Raises a mouse event on target as the pointer would; name is OnMouseDown, OnMouseMove or
    ''' OnMouseUp.
    ''' </summary>
    Sub Mouse(ByVal target As Control, ByVal name As String, ByVal x As Integer, ByVal y As Integer, Optional ByVal button As MouseButtons = MouseButtons.None)
        GetType(Control).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {New MouseEventArgs(button, 1, x, y, 0)})
    End Sub

    ''' <summary>
    ''' Points at (x, y), then drags with the left button to (toX, toY) and lets go.
    ''' </summary>
    Sub Drag(ByVal target As Control, ByVal x As Integer, ByVal y As Integer, ByVal toX As Integer, ByVal toY As Integer)
        Mouse(target, "OnMouseMove", x, y)
        Mouse(target, "OnMouseDown", x, y, MouseButtons.Left)
        Mouse(target, "OnMouseMove", toX, toY, MouseButtons.Left)
        Mouse(target, "OnMouseUp", toX, toY, MouseButtons.Left)
    End Sub

    ''' <summary>
    ''' Deletes the program's settings file. Its store is the one that GetUserStoreForDomain gives
    ''' the program's own assembly, not this one's.
    ''' </summary>
    Sub DeleteUserSettings()
        Dim store As IsolatedStorageFile = IsolatedStorageFile.GetStore(IsolatedStorageScope.User Or IsolatedStorageScope.Domain Or IsolatedStorageScope.Assembly,
            AppDomain.CurrentDomain.Evidence.OfType(Of Url)().First(), GetType(UserSettings).Assembly.Evidence.OfType(Of Url)().First())
        If store.FileExists("UserSettings.config") Then store.DeleteFile("UserSettings.config")
    End Sub

    ''' <summary>
    ''' Saves the selection settings as the options dialog does.
    ''' </summary>
    Sub SaveSelectionSettings(ByVal mode As CommonFunctions.ImageSelectionMode, ByVal ratioX As Integer, ByVal ratioY As Integer, ByVal width As Integer, ByVal height As Integer)
        Dim settings As New UserSettings
        settings.LoadUserSettings()
        settings.ImageSelectionMode = mode
        settings.ImageSelectionModeFixedRatioX = ratioX
        settings.ImageSelectionModeFixedRatioY = ratioY
        settings.ImageSelectionModeWidth = width
        settings.ImageSelectionModeHeight = height
        settings.SaveUserSettings()
    End Sub

    ''' <summary>
    ''' Changes one appSettings value in memory for the rest of this run, and returns the value it
    ''' replaced. Mono's ConfigurationManager keeps the App.config it read in its config system's
    ''' cfg field, and RefreshSection does not read it again.
    ''' </summary>
    Function SetAppSetting(ByVal key As String, ByVal value As String) As String
        SetAppSetting = ConfigurationManager.AppSettings(key)
        Dim configSystem As Object = GetType(ConfigurationManager).GetField("configSystem", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim config = CType(configSystem.GetType().GetField("cfg", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(configSystem), Configuration)
        config.AppSettings.Settings(key).Value = value
    End Function
End Module
