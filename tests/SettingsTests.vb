Imports System.IO
Imports MILENEX.Libraries.Configuration
Imports Xunit

''' <summary>
''' Inheriting SettingsFile means each form opens with no saved settings.
''' </summary>
Public Class SettingsTests
    Inherits SettingsFile

    Private Shared Function Order(form As Settings) As String()
        Return form.lbCurrentOrder.Items.Cast(Of String).ToArray()
    End Function

    <Fact>
    Public Sub ApplyWritesSettingsBesideTheAssembliesAndSettingsShowsThemAgain()
        Dim form As New Settings
        form.Show()
        ' With no settings file the naming order starts as Job Name alone.
        Assert.Equal({"Job Name"}, Order(form))
        form.txtLogin.Text = "alice"
        form.txtPassword.Text = "secret"
        form.txtGUID.Text = "abc-123"
        form.txtWebAddress.Text = "http://127.0.0.1:8080/"
        form.txtLocalDirectory.Text = "/tmp/jobs"
        ' Add appends the item selected in lbAvailable to the end of the current order.
        form.lbAvailable.SelectedItem = "Reference"
        form.btnAdd.PerformClick()
        ' Apply writes the file while the form stays open, so the later Cancel does not undo it.
        form.btnApply.PerformClick()
        form.btnCancel.PerformClick()
        Assert.True(File.Exists(ConfigPath))
        ' The password is not stored as its plain text, yet the next form shows "secret" again.
        Assert.DoesNotContain("secret", File.ReadAllText(ConfigPath))

        form = New Settings
        form.Show()
        Assert.Equal("alice", form.txtLogin.Text)
        Assert.Equal("secret", form.txtPassword.Text)
        Assert.Equal("abc-123", form.txtGUID.Text)
        Assert.Equal("http://127.0.0.1:8080/", form.txtWebAddress.Text)
        Assert.Equal("/tmp/jobs", form.txtLocalDirectory.Text)
        Assert.Equal({"Job Name", "Reference"}, Order(form))
        ' The example joins sample values in the current order with underscores: Job Name gives
        ' 06-00658545 and Reference gives Jones_Fred.
        Assert.Equal("06-00658545_Jones_Fred.doc", form.lblExample.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub OkSavesAnEditAndCancelDropsIt()
        Dim form As New Settings
        form.Show()
        form.txtLogin.Text = "alice"
        form.btnOK.PerformClick()
        Assert.True(form.IsDisposed)
        Assert.Equal("alice", New ConfigProc().GetSettings().Login)

        form = New Settings
        form.Show()
        form.txtLogin.Text = "bob"
        ' Cancel closes without saving, so the stored login is still the one OK saved.
        form.btnCancel.PerformClick()
        Assert.True(form.IsDisposed)
        Assert.Equal("alice", New ConfigProc().GetSettings().Login)
    End Sub

    <Fact>
    Public Sub AddAndRemoveChangeTheOrderAndTheExample()
        Dim form As New Settings
        form.Show()
        form.lbAvailable.SelectedItem = "Dictator (FirstLast)"
        form.btnAdd.PerformClick()
        form.lbAvailable.SelectedItem = "Reference"
        form.btnAdd.PerformClick()
        Assert.Equal({"Job Name", "Dictator (FirstLast)", "Reference"}, Order(form))
        ' The sample for "Dictator (FirstLast)" is JohnSmithMD, placed between the job name and
        ' reference parts.
        Assert.Equal("06-00658545_JohnSmithMD_Jones_Fred.doc", form.lblExample.Text)

        form.lbCurrentOrder.SelectedIndex = 0
        form.btnRemove.PerformClick()
        Assert.Equal({"Dictator (FirstLast)", "Reference"}, Order(form))
        Assert.Equal("JohnSmithMD_Jones_Fred.doc", form.lblExample.Text)

        ' After the first removal, index 1 is Reference, leaving only the dictator part in the
        ' order and the example.
        form.lbCurrentOrder.SelectedIndex = 1
        form.btnRemove.PerformClick()
        Assert.Equal({"Dictator (FirstLast)"}, Order(form))
        Assert.Equal("JohnSmithMD.doc", form.lblExample.Text)
        form.Close()
    End Sub
End Class
