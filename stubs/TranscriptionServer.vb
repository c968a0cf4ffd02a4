' A stand-in for the transcription web server that DataProc and BusinessProc talk to, not that
' server itself. Started as: mono TranscriptionServerStub.exe <port> <data folder>
' It listens on http://127.0.0.1:<port>/ only. The data folder holds jobs.xml, the account (login,
' password, guid) and its open jobs, each with its index attributes and the file name of its
' document, and the documents themselves. Jobs marked retrieved are held in memory while it runs.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

Module TranscriptionServer

    Private folder As String
    Private account As XmlElement
    Private retrieved As New HashSet(Of String)

    Sub Main(ByVal args As String())
        folder = args(1)
        Dim data As New XmlDocument
        data.Load(Path.Combine(folder, "jobs.xml"))
        account = data.DocumentElement

        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("Listening on http://127.0.0.1:" & args(0) & "/")
        Do
            Answer(listener.GetContext())
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim request As HttpListenerRequest = context.Request
        Dim segments As String() = request.Url.Segments
        Dim body As Byte() = Nothing

        Select Case segments(segments.Length - 1)
            Case "job_index.asp"
                body = Encoding.UTF8.GetBytes(Index(request))
            Case "job_status_update.asp"
                body = Encoding.UTF8.GetBytes(UpdateStatus(request.QueryString("ID")))
            Case Else
                ' A document's URL is documents/<job_id>, as Index writes it.
                If segments.Length > 2 AndAlso segments(segments.Length - 2) = "documents/" Then
                    Dim job As XmlElement = FindJob(Uri.UnescapeDataString(segments(segments.Length - 1)))
                    Dim document As String = If(job Is Nothing, "", Path.Combine(folder, job.GetAttribute("document")))
                    If File.Exists(document) Then body = File.ReadAllBytes(document)
                End If
        End Select

        If body Is Nothing Then
            context.Response.StatusCode = 404
            body = Encoding.UTF8.GetBytes("Not found")
        End If
        context.Response.ContentLength64 = body.Length
        context.Response.OutputStream.Write(body, 0, body.Length)
        context.Response.Close()
    End Sub

    ''' <summary>
    ''' The jobs not yet retrieved as &lt;jobs&gt;&lt;file .../&gt;&lt;/jobs&gt;, each with its
    ''' attributes from jobs.xml and the path of its document on this server.
    ''' </summary>
    Private Function Index(ByVal request As HttpListenerRequest) As String
        If request.QueryString("LG") <> account.GetAttribute("login") OrElse
           request.QueryString("PW") <> account.GetAttribute("password") OrElse
           request.QueryString("SessionID") <> account.GetAttribute("guid") Then
            Return "Failed: login refused."
        End If

        Dim jobs As New XmlDocument
        Dim root As XmlElement = jobs.CreateElement("jobs")
        jobs.AppendChild(root)
        For Each job As XmlElement In account.SelectNodes("job")
            If Not retrieved.Contains(job.GetAttribute("job_id")) Then
                Dim file As XmlElement = jobs.CreateElement("file")
                For Each attr As XmlAttribute In job.Attributes
                    If attr.Name <> "document" Then file.SetAttribute(attr.Name, attr.Value)
                Next
                file.SetAttribute("path", New Uri(request.Url, "documents/" & Uri.EscapeDataString(job.GetAttribute("job_id"))).AbsoluteUri)
                root.AppendChild(file)
            End If
        Next
        Return jobs.OuterXml
    End Function

    Private Function UpdateStatus(ByVal jobId As String) As String
        If FindJob(jobId) Is Nothing Then
            Return "Failed: unknown job " & jobId
        End If
        retrieved.Add(jobId)
        Return "OK"
    End Function

    Private Function FindJob(ByVal jobId As String) As XmlElement
        For Each job As XmlElement In account.SelectNodes("job")
            If job.GetAttribute("job_id") = jobId Then Return job
        Next
        Return Nothing
    End Function

End Module
