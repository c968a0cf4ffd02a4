Imports MILENEX.Libraries.Configuration

''' <summary>
''' Fetches a job index over HTTP and returns it as an XML document. GetData loads the current
''' settings and passes them to GetResponse, which builds a GET URL from the address, login,
''' password and GUID and reads the whole reply as text. GetResponse turns any exception into text
''' starting with "Failed", and GetData then returns Nothing instead of parsing.
''' </summary>
Public Class DataProc

    Private sAddress As String
    Private sLogin As String
    Private sPassword As String
    Private sGUID As String
    Public Function GetData() As Xml.XmlDocument

        Dim objConfigProc As New MILENEX.Libraries.Configuration.ConfigProc
        Dim objCurrentSettings As MILENEX.Libraries.Configuration.CurrentSettings = objConfigProc.GetSettings

        Dim sResponse As String
        sResponse = GetResponse(objCurrentSettings)

        ' Set first so that the early exit below returns Nothing.
        GetData = Nothing
        If sResponse.StartsWith("Failed") Then
            Exit Function
        End If

        Dim xmlDoc As New Xml.XmlDocument
        ' LoadXml throws if the reply is not well-formed XML, and nothing here catches that.
        xmlDoc.LoadXml(sResponse)
        GetData = xmlDoc

    End Function

    Private Function GetResponse(ByVal currentSettings As CurrentSettings) As String

        sAddress = currentSettings.Address
        sLogin = currentSettings.Login
        sPassword = currentSettings.Password
        sGUID = currentSettings.GUID

        ' The address is used as a plain prefix, so it needs its own trailing separator. Each
        ' query value is URL-encoded so characters such as "&" in the password do not split the
        ' query.
        Dim sUrl As String = sAddress & "job_index.asp?LG=" & Net.WebUtility.UrlEncode(sLogin) & "&PW=" & Net.WebUtility.UrlEncode(sPassword) & "&SessionID=" & Net.WebUtility.UrlEncode(sGUID)

        Dim sResponseText As String
        Try

            Dim objConnect As System.Net.HttpWebRequest
            Dim objData As System.Net.HttpWebResponse
            Dim objStrmReader As System.IO.StreamReader

            objConnect = System.Net.WebRequest.Create(sUrl)
            objData = objConnect.GetResponse
            objStrmReader = New System.IO.StreamReader(objData.GetResponseStream)
            Try
                sResponseText = objStrmReader.ReadToEnd
            Finally
                objStrmReader.Close()
            End Try

            objConnect = Nothing
            objData = Nothing

        Catch ex As Exception
            ' GetData checks for this prefix to detect a failed request.
            sResponseText = "Failed: " & ex.Message
        End Try

        Return sResponseText

    End Function

End Class
