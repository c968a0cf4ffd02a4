' Fetches a job index as XML from DataProc, lists its /jobs/file entries in a ListView, and
' downloads, marks and renames each job's document into the configured download directory. Each
' file node is parsed into a CurrentFile, whose values fill both the list columns and the new file
' name. RetrieveFiles chains DownloadFile, UpdateStatus and RenameFile. Each of these returns
' either a result or text beginning "Failed", and the loop reports that text and moves to the next
' job instead of throwing. Progress goes out through the StatusChange event. The fields are
' working variables that each call overwrites, not state kept between calls.
Imports System.IO
Imports System.Xml
Imports System.IO.Path
Imports System.Net
Imports MILENEX.Libraries.Data
Imports MILENEX.Libraries.Configuration
Imports System.Windows.Forms
Public Class BusinessProc

    Private cf As CurrentFile
    Private cp As ConfigProc
    Private cs As CurrentSettings
    Private dp As DataProc

    ''' <summary>
    ''' Adds one row per file node with the columns job id, name, reference, open time and dictator,
    ''' in that order, so the ListView's columns are expected in that order.
    ''' </summary>
    Public Sub FillList(ByVal lstview As ListView)
        lstview.Items.Clear()
        ' Repaints at once so the emptied list is visible while the index is being fetched.
        lstview.Refresh()
        RaiseEvent StatusChange("Retrieving index ... ")
        dp = New DataProc
        Dim xmldoc As XmlDocument = dp.GetData
        RaiseEvent StatusChange("Index recieved. Reading data ...")
        ' An index with no file nodes leaves the list empty and still reports Finished.
        Dim xmlnodelist As XmlNodeList = xmldoc.SelectNodes("/jobs/file")
        Dim xmlnode As XmlNode

        For Each xmlnode In xmlnodelist
            cf = New CurrentFile
            cf.ReadAttributes(xmlnode)

            Dim lvi As New ListViewItem
            lvi.Text = cf.JobId
            lvi.SubItems.Add(cf.JobName)
            lvi.SubItems.Add(cf.Reference)
            lvi.SubItems.Add(cf.OpenTime)
            lvi.SubItems.Add(cf.Dictator)
            lstview.Items.Add(lvi)
            ' Refreshing after each row makes rows appear as they are read rather than all at the
            ' end.
            lstview.Refresh()

        Next
        RaiseEvent StatusChange("Finished.")
    End Sub

    ''' <summary>
    ''' Fetches the index again rather than reading the ListView, so it processes the jobs the
    ''' server lists now. Settings supply the download directory, the server address and the naming
    ''' choices.
    ''' </summary>
    Public Sub RetrieveFiles(ByVal listvw As ListView)
        RaiseEvent StatusChange("Reacquiring job index ...")
        dp = New DataProc
        Dim xmldoc As XmlDocument = dp.GetData
        cp = New ConfigProc
        cs = cp.GetSettings

        Try
            Dim sLocalPath As String
            Dim xmlnodelist As XmlNodeList = xmldoc.SelectNodes("/jobs/file")
            Dim xmlnode As XmlNode
            For Each xmlnode In xmlnodelist
                cf = New CurrentFile
                cf.ReadAttributes(xmlnode)
                RaiseEvent StatusChange("Downloading " & cf.JobName & " ...")
                sLocalPath = DownloadFile(cf.Path, cs.DownloadDirectory, cf.JobName)

                ' DownloadFile returns the full local path on success, so only the "Failed" prefix
                ' tells the two cases apart.
                If sLocalPath.StartsWith("Failed") Then
                    RaiseEvent StatusChange(sLocalPath & " ... moving on ...")
                Else
                    Dim item As ListViewItem
                    ' After a successful download, the row whose first column holds this job id is
                    ' taken off the list, leaving only jobs not yet fetched.
                    For Each item In listvw.Items
                        If item.Text = cf.JobId Then
                            listvw.Items.Remove(item)
                            listvw.Refresh()
                        End If
                    Next

                    RaiseEvent StatusChange("Updating status ...")
                    ' Any reply not starting with "Failed" counts as success. On failure the file
                    ' keeps its download name and renaming is skipped.
                    Dim sUpdateStatus As String = UpdateStatus(cf.JobId, cs.Address)

                    If sUpdateStatus.StartsWith("Failed") Then
                        RaiseEvent StatusChange(sUpdateStatus & " ... moving on ...")
                    Else
                        RaiseEvent StatusChange("Naming file ...")
                        sLocalPath = RenameFile(sLocalPath, cs.Choices, cf)

                        If sLocalPath.StartsWith("Failed") Then
                            RaiseEvent StatusChange(sLocalPath & " ... moving on ...")
                        Else
                            RaiseEvent StatusChange("Finished job " & cf.JobName)
                        End If
                    End If
                End If
            Next
            RaiseEvent StatusChange("Finished.")

        Catch ex As Exception
            ' An exception the helpers do not catch ends the loop for all remaining jobs, and only
            ' its message is reported.
            RaiseEvent StatusChange(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Process.Start with a folder path opens it in the shell's file browser. Nothing happens when
    ''' no settings exist.
    ''' </summary>
    Public Sub OpenDirectory()
        cp = New ConfigProc
        If cp.SettingsExist = True Then

            cs = cp.GetSettings
            Dim si As New ProcessStartInfo(cs.DownloadDirectory)
            System.Diagnostics.Process.Start(si)
        End If
    End Sub

    ''' <summary>
    ''' Fails when no settings exist, or when any of login, password, GUID, download directory or
    ''' address is empty.
    ''' </summary>
    Public Function SettingsVerified() As Boolean
        Dim bSettingsVerified As Boolean = True
        cp = New ConfigProc

        If cp.SettingsExist = False Then
            bSettingsVerified = False
            Return bSettingsVerified
        End If

        cs = cp.GetSettings

        Dim settings As New ArrayList
        settings.Add(cs.Login)
        settings.Add(cs.Password)
        settings.Add(cs.GUID)
        settings.Add(cs.DownloadDirectory)
        settings.Add(cs.Address)

        Dim setting As String

        For Each setting In settings
            ' VB string comparison treats Nothing as equal to "", so unset values fail too.
            If setting = "" Then
                bSettingsVerified = False
                Exit For
            End If
        Next

        Return bSettingsVerified

    End Function

    ''' <summary>
    ''' Builds directory\name.doc. For example, "C:\Jobs" and "Smith" give "C:\Jobs\Smith.doc". An
    ''' existing file with that name is deleted first so the download replaces it.
    ''' </summary>
    Private Function DownloadFile(ByVal pathToFile As String, ByVal localPath As String, ByVal filename As String) As String
        Dim fqLocalName As String
        fqLocalName = localPath & "\" & filename & ".doc"
        ' A job name such as "..\x" would resolve outside the directory, so it is rejected before
        ' anything is deleted or written.
        If Not IsInsideFolder(localPath, fqLocalName) Then
            Return "Failed: File name is outside the download directory."
        End If
        Try
            If File.Exists(fqLocalName) Then
                File.Delete(fqLocalName)
            End If

            Dim webClient As New WebClient()
            webClient.DownloadFile(pathToFile, fqLocalName)

            If Not File.Exists(fqLocalName) Then
                Return "Failed: Cannot verify file exists."
            End If

        Catch ex As Exception
            Return "Failed: " & ex.Message

        End Try

        Return fqLocalName

    End Function

    ''' <summary>
    ''' Appends the page name and id straight onto the address, so the address must end in "/". For
    ''' example, an address ending in "/" with id 42 gives ".../job_status_update.asp?ID=42".
    ''' Returns the response body, or "Failed: " plus the message when any exception occurs,
    ''' including HTTP error statuses that GetResponse raises.
    ''' </summary>
    Private Function UpdateStatus(ByVal jobId As String, ByVal sAddress As String) As String
        Dim sURL As String = sAddress & "job_status_update.asp?ID=" & jobId

        Try
            Dim webReq As HttpWebRequest = WebRequest.Create(sURL)
            Dim webResp As HttpWebResponse = webReq.GetResponse
            Dim readResp As StreamReader = New StreamReader(webResp.GetResponseStream)
            Dim respText As String
            Try
                respText = readResp.ReadToEnd
            Finally
                ' Closing in Finally releases the response stream even if reading throws.
                readResp.Close()
            End Try
            webReq = Nothing
            webResp = Nothing
            Return respText

        Catch ex As Exception
            Return "Failed: " & ex.Message

        End Try

    End Function

    ''' <summary>
    ''' Joins the chosen fields in the order of choices with "_" and ignores unrecognized choices.
    ''' For example, {"Reference","Job Name"} with reference R1 and job name Smith gives
    ''' "R1_Smith.doc". The "_" depends on position, not on earlier matches, so {"X","Job Name"}
    ''' gives "_Smith.doc".
    ''' </summary>
    Private Function RenameFile(ByVal fqFileName As String, ByVal choices As ArrayList, ByVal cf As CurrentFile) As String
        Dim sNewFilename As String
        Dim iNumberOfChoices As Integer = choices.Count
        Dim fi As New FileInfo(fqFileName)
        Dim iCounter As Integer
        ' Strips the file name off the full path to leave the directory with its trailing
        ' separator, for example "C:\Jobs\Smith.doc" becomes "C:\Jobs\".
        Dim sPath As String = fi.FullName.Replace(fi.Name, "")
        Try

            For iCounter = 0 To iNumberOfChoices - 1

                Select Case choices(iCounter)

                    Case "Job Name"
                        If iCounter > 0 Then
                            sNewFilename = sNewFilename & "_" & cf.JobName
                        Else
                            sNewFilename = cf.JobName
                        End If

                    Case "Reference"
                        If iCounter > 0 Then
                            sNewFilename = sNewFilename & "_" & cf.Reference
                        Else
                            sNewFilename = cf.Reference
                        End If

                    Case "Dictator (FirstLast)"
                        If iCounter > 0 Then
                            sNewFilename = sNewFilename & "_" & cf.DictatorFirstName & cf.DictatorLastName
                        Else
                            sNewFilename = cf.DictatorFirstName & cf.DictatorLastName
                        End If

                    Case "Dictator (Last,First)"
                        If iCounter > 0 Then
                            sNewFilename = sNewFilename & "_" & cf.Dictator
                        Else
                            sNewFilename = cf.Dictator
                        End If
                End Select

            Next

        Catch ex As Exception
            Return "Failed: " & ex.Message

        End Try

        sNewFilename = sNewFilename & ".doc"

        ' Field values from the index can contain separators or "..", so the final name is checked
        ' against the directory again.
        If Not IsInsideFolder(sPath, sPath & sNewFilename) Then
            Return "Failed: File name is outside the download directory."
        End If

        ' If the target name already exists, including when it equals the downloaded name, nothing
        ' is moved and the check below reports success with that path.
        If Not File.Exists(sPath & sNewFilename) Then
            fi.MoveTo(sPath & sNewFilename)
        End If

        If File.Exists(sPath & sNewFilename) Then
            Return sPath & sNewFilename
        Else
            Return "Failed: Unknown error.  File was not renamed."
        End If

    End Function

    ''' <summary>
    ''' GetFullPath resolves ".." and relative parts, and lowercasing makes the match
    ''' case-insensitive. The appended "\" stops "C:\JobsOld\a.doc" from matching "C:\Jobs", and the
    ''' length test excludes the folder itself. For example, "C:\Jobs\..\x.doc" becomes "C:\x.doc"
    ''' and fails. An invalid path throws and returns False.
    ''' </summary>
    Private Function IsInsideFolder(ByVal folder As String, ByVal fqName As String) As Boolean
        Try
            Dim sBase As String = Path.GetFullPath(folder & "\").ToLower()
            Dim sFull As String = Path.GetFullPath(fqName).ToLower()
            Return sFull.StartsWith(sBase) AndAlso sFull.Length > sBase.Length
        Catch ex As Exception
            Return False
        End Try
    End Function

#Region "Events"

    ''' <summary>
    ''' Raised with progress or error text. Handlers run synchronously on the calling thread before
    ''' processing continues.
    ''' </summary>
    Public Event StatusChange(ByVal text As String)

#End Region

End Class
