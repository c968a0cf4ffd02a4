Imports System.IO
Imports MILENEX.Libraries.Configuration

' All tests share the one settings.config beside the Configuration assembly, so they run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Base of the tests that touch settings.config: starts and ends each test with none.
''' </summary>
Public MustInherit Class SettingsFile
    Implements IDisposable

    Protected ReadOnly ConfigPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "settings.config")

    Protected Sub New()
        File.Delete(ConfigPath)
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        File.Delete(ConfigPath)
    End Sub

    Protected Sub Save(login As String, password As String, guid As String, address As String, directory As String, ParamArray choices As String())
        Dim cs As New CurrentSettings
        cs.Login = login
        cs.Password = password
        cs.GUID = guid
        cs.Address = address
        cs.DownloadDirectory = directory
        cs.Choices.AddRange(choices)
        Call New ConfigProc().SaveSettings(cs)
    End Sub
End Class
