Imports System.Windows.Forms
Imports MILENEX.Libraries.Business
Imports Xunit

''' <summary>
''' Inheriting SettingsFile makes each test start and end with no settings.config beside the
''' assemblies.
''' </summary>
Public Class ProgramTests
    Inherits SettingsFile

    <Fact>
    Public Sub MainWindowOpensWithItsMenusAndButtonsAndCloses()
        Dim main As New FileRetriever
        main.Show()
        ' Only a freshly opened window is checked: the list starts empty, so Check For Files is
        ' enabled and Retrieve Files is not.
        Assert.Equal({"File", "Tools", "Help"}, main.Menu.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text))
        Assert.Empty(main.lvMain.Items)
        Assert.True(main.btnCheckForFiles.Enabled)
        Assert.False(main.btnRetrieveFiles.Enabled)
        main.btnClose.PerformClick()
        Assert.True(main.IsDisposed)

        ' The first window is already disposed, so a new one is needed to check that the Exit menu
        ' item closes the form too.
        main = New FileRetriever
        main.Show()
        main.mnExit.PerformClick()
        Assert.True(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramTitleAndOkClosesIt()
        Dim about As New About
        about.Show()
        Assert.Equal("About", about.Text)
        ' The About title is compared with the main window's caption, not with a fixed string.
        Assert.Equal(New FileRetriever().Text, about.lblTitle.Text)
        about.btnOK.PerformClick()
        Assert.True(about.IsDisposed)
    End Sub

    <Fact>
    Public Sub SettingsAreVerifiedOnlyWhenAllFiveFieldsAreFilled()
        ' bp is created before any Save and read after each one, so SettingsVerified must read the
        ' saved settings when asked, not only at construction.
        Dim bp As New BusinessProc
        Assert.False(bp.SettingsVerified)

        Save("alice", "secret", "abc-123", "http://127.0.0.1:1/", "/tmp", "Job Name")
        Assert.True(bp.SettingsVerified)

        ' An empty password and, below, a Nothing login each count as a missing field.
        Save("alice", "", "abc-123", "http://127.0.0.1:1/", "/tmp", "Job Name")
        Assert.False(bp.SettingsVerified)

        Save(Nothing, "secret", "abc-123", "http://127.0.0.1:1/", "/tmp", "Job Name")
        Assert.False(bp.SettingsVerified)
    End Sub
End Class
