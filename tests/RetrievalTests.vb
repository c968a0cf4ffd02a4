Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports MILENEX.Libraries.Business
Imports MILENEX.Libraries.Data
Imports Xunit

''' <summary>
''' Check For Files and Retrieve Files against the stand-in server in stubs/, started on a free
''' loopback port with a data folder that each test writes.
''' </summary>
Public Class RetrievalTests
    Inherits SettingsFile

    ''' <summary>
    ''' Each test instance gets its own random folder under the temp path: data is the stub's data
    ''' folder, download is the download directory saved in the settings.
    ''' </summary>
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly data As String = Path.Combine(work, "data")
    Private ReadOnly download As String = Path.Combine(work, "download")
    Private server As Process

    Public Sub New()
        Directory.CreateDirectory(data)
        Directory.CreateDirectory(download)
    End Sub

    ''' <summary>
    ''' The stub process is killed before its data folder is deleted, and the base class then
    ''' removes settings.config.
    ''' </summary>
    Public Overrides Sub Dispose()
        If server IsNot Nothing Then server.Kill()
        Directory.Delete(work, True)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' The open_time day is "1" followed by the id, so id "1" gives 12/11/2026 and "2" gives
    ''' 12/12/2026. Values are pasted into the XML unescaped, so they must hold no quotes or
    ''' ampersands.
    ''' </summary>
    Private Shared Function Job(id As String, name As String, reference As String, document As String) As String
        Return "<job job_id=""" & id & """ job_name=""" & name & """ reference=""" & reference & """ dictator=""Lee,Mary"" dictator_first_name=""Mary"" dictator_last_name=""Lee"" open_time=""12/1" & id & "/2026"" document=""" & document & """ />"
    End Function

    ''' <summary>Writes jobs.xml for the account alice/s&amp;cret+1/g-1, starts the stub and saves the settings.</summary>
    Private Sub StartServer(password As String, choices As String(), ParamArray jobs As String())
        ' The account password is written as s&amp;cret+1, so the stub expects s&cret+1; its
        ' ampersand and plus check that the saved password reaches the stub's query string intact.
        File.WriteAllText(Path.Combine(data, "jobs.xml"), "<account login=""alice"" password=""s&amp;cret+1"" guid=""g-1"">" & String.Join("", jobs) & "</account>")
        ' Binding port 0 makes the OS pick a free loopback port, which is released at once so the
        ' stub can listen on it.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TranscriptionServerStub.exe")
        server = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & port & " """ & data & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' The stub prints its "Listening on" line only after listener.Start, so reading that line
        ' waits until requests will be answered.
        server.StandardOutput.ReadLine()
        Save("alice", password, "g-1", "http://127.0.0.1:" & port & "/", download, choices)
    End Sub

    ''' <summary>
    ''' The first subitem is the item's own text, so a row starts with the Job Id.
    ''' </summary>
    Private Shared Function Row(item As ListViewItem) As String()
        Return item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()
    End Function

    <Fact>
    Public Sub CheckForFilesListsEachOpenJob()
        StartServer("s&cret+1", {"Job Name"}, Job("1", "06-1", "Jones_Fred", "a.txt"), Job("2", "06-2", "Brown_Ann", "b.txt"))
        Dim main As New FileRetriever
        main.Show()
        main.btnCheckForFiles.PerformClick()

        ' Each row shows job_id, job_name, reference, open_time and dictator from the stub's
        ' index, in that order.
        Assert.Equal({"Job Id", "Job Number", "Reference", "Open Date", "Dictator Name"}, main.lvMain.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))
        Assert.Equal({"1", "06-1", "Jones_Fred", "12/11/2026", "Lee,Mary"}, Row(main.lvMain.Items(0)))
        Assert.Equal({"2", "06-2", "Brown_Ann", "12/12/2026", "Lee,Mary"}, Row(main.lvMain.Items(1)))
        Assert.Equal("Finished.", main.lblStatus.Text)
        Assert.True(main.btnRetrieveFiles.Enabled)
        main.Close()
    End Sub

    <Fact>
    Public Sub RetrieveFilesDownloadsRenamesAndTellsTheServer()
        File.WriteAllText(Path.Combine(data, "a.txt"), "letter one")
        File.WriteAllText(Path.Combine(data, "b.txt"), "letter two")
        ' The choices Reference then Job Name give names like Jones_Fred_06-1.doc: the parts
        ' joined by underscores, then .doc.
        StartServer("s&cret+1", {"Reference", "Job Name"}, Job("1", "06-1", "Jones_Fred", "a.txt"), Job("2", "06-2", "Brown_Ann", "b.txt"))
        Dim main As New FileRetriever
        main.Show()
        main.btnCheckForFiles.PerformClick()
        main.btnRetrieveFiles.PerformClick()

        Assert.Equal("letter one", File.ReadAllText(Path.Combine(download, "Jones_Fred_06-1.doc")))
        Assert.Equal("letter two", File.ReadAllText(Path.Combine(download, "Brown_Ann_06-2.doc")))
        Assert.Equal(2, Directory.GetFiles(download).Length)
        Assert.Empty(main.lvMain.Items)
        Assert.Equal("Finished.", main.lblStatus.Text)

        ' The stub drops jobs it was told about from its index, so a second check finds nothing
        ' and leaves Retrieve Files disabled.
        main.btnCheckForFiles.PerformClick()
        Assert.Empty(main.lvMain.Items)
        Assert.False(main.btnRetrieveFiles.Enabled)
        main.Close()
    End Sub

    <Fact>
    Public Sub AJobThatFailsIsSkippedAndTheServerNotToldWhileTheOthersGoOn()
        File.WriteAllText(Path.Combine(data, "b.txt"), "letter two")
        ' Only job 2 is expected to succeed: job 1's document is absent from the data folder so
        ' the stub answers 404, and job 3 is expected to fail with the
        ' outside-the-download-directory message.
        StartServer("s&cret+1", {"Dictator (FirstLast)"}, Job("1", "06-1", "Jones_Fred", "missing.txt"), Job("2", "06-2", "Brown_Ann", "b.txt"), Job("3", "..\escape", "Smith_Al", "b.txt"))
        Dim bp As New BusinessProc
        Dim statuses As New List(Of String)
        ' Every StatusChange text is kept in order, so failure messages and the final "Finished."
        ' can be checked.
        AddHandler bp.StatusChange, Sub(text) statuses.Add(text)
        ' A bare ListView lets BusinessProc be driven without the main window.
        Dim list As New ListView
        bp.FillList(list)
        bp.RetrieveFiles(list)

        Assert.Contains(statuses, Function(s) s.StartsWith("Failed") AndAlso s.EndsWith(" ... moving on ..."))
        Assert.Contains("Failed: File name is outside the download directory. ... moving on ...", statuses)
        Assert.Equal("Finished.", statuses.Last)
        ' Jobs that failed stay in the list; only the retrieved job is removed.
        Assert.Equal({"1", "3"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        ' "Dictator (FirstLast)" joins dictator_first_name and dictator_last_name, so Mary and Lee
        ' give MaryLee.doc.
        Assert.Equal("letter two", File.ReadAllText(Path.Combine(download, "MaryLee.doc")))
        Assert.Single(Directory.GetFiles(download))
        ' A fresh index from the stub still lists jobs 1 and 3, so the status update was sent for
        ' job 2 alone.
        Assert.Equal({"1", "3"}, New DataProc().GetData().SelectNodes("/jobs/file/@job_id").Cast(Of Xml.XmlNode).Select(Function(n) n.Value))
    End Sub

    <Fact>
    Public Sub AWrongPasswordGivesNoIndex()
        ' The saved password differs from the account's, so the stub answers with a "Failed" text
        ' instead of XML, and GetData returns Nothing.
        StartServer("wrong", {"Job Name"}, Job("1", "06-1", "Jones_Fred", "a.txt"))
        Assert.Null(New DataProc().GetData())
    End Sub
End Class
