' Runs the main window, which hands each folder, check and retrieve request to the one
' BusinessProc in bp, but only after bp reports its settings as verified. Checking fills lvMain
' and enables retrieval only if at least one item came back. Retrieval then works from that same
' list. bp reports progress through its StatusChange event, and the form shows it in lblStatus.
Imports System.Data.OleDb
Imports MILENEX.Libraries.Configuration
Imports MILENEX.Libraries.Business
Imports MILENEX.Libraries.Data

Partial Public Class FileRetriever
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' STAThread puts the Windows Forms UI thread in a single-threaded apartment, as Windows Forms
  ''' expects.
  ''' </summary>
  <STAThread()> Public Shared Sub Main()
    System.Windows.Forms.Application.Run(New FileRetriever)
  End Sub

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  ''' <summary>
  ''' WithEvents is needed so that bp_StatusChange can handle bp's StatusChange event.
  ''' </summary>
  Private WithEvents bp As New BusinessProc
  Private about As About
  Private settings As Settings

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

  Private Sub mnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnExit.Click
    Me.Close()
  End Sub

  Private Sub mnSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnSettings.Click
    ' Each click makes a new dialog, shows it modally, and disposes it once it closes.
    settings = New Settings
    settings.ShowDialog()
    settings.Dispose()
  End Sub

  Private Sub mnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnAbout.Click
    about = New About
    about.ShowDialog()
    about.Dispose()
  End Sub

  Private Sub mnRetrieveFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRetrieveFolder.Click
    If bp.SettingsVerified = False Then
      MsgBox("Settings cannot be verified.")
      Exit Sub
    End If
    bp.OpenDirectory()
  End Sub

  Private Sub mnTechSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnTechSupport.Click
    Dim URL As String = "http://www.vendor-support.example"
    Dim psi As ProcessStartInfo

    ' Process.Start on a URL opens it in the default browser.
    psi = New ProcessStartInfo(URL)
    Process.Start(psi)
  End Sub

  Private Sub btnCheckForFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckForFiles.Click
    If bp.SettingsVerified = False Then
      MsgBox("Settings cannot be verified.")
      Exit Sub
    End If
    bp.FillList(lvMain)
    ' An empty list keeps the Retrieve button disabled, so this path cannot call RetrieveFiles
    ' with no items.
    If lvMain.Items.Count > 0 Then
      btnRetrieveFiles.Enabled = True
    Else
      btnRetrieveFiles.Enabled = False
    End If
  End Sub

  Private Sub btnRetrieveFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetrieveFiles.Click
    If bp.SettingsVerified = False Then
      MsgBox("Settings cannot be verified.")
      Exit Sub
    End If
    bp.RetrieveFiles(lvMain)
  End Sub

  Private Sub bp_StatusChange(ByVal text As String) Handles bp.StatusChange
    Me.lblStatus.Text = text
    ' Refresh repaints the label at once, so each status shows even while the UI thread is still
    ' busy inside a bp call.
    Me.lblStatus.Refresh()
  End Sub

End Class
