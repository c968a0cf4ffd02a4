Partial Class FileRetriever

#Region " Windows Form Designer generated code "

  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  Private components As System.ComponentModel.IContainer

  Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
  Friend WithEvents JobNumber As System.Windows.Forms.ColumnHeader
  Friend WithEvents Reference As System.Windows.Forms.ColumnHeader
  Friend WithEvents OpenDate As System.Windows.Forms.ColumnHeader
  Friend WithEvents DictatorName As System.Windows.Forms.ColumnHeader
  Friend WithEvents btnCheckForFiles As System.Windows.Forms.Button
  Friend WithEvents btnRetrieveFiles As System.Windows.Forms.Button
  Friend WithEvents btnClose As System.Windows.Forms.Button
  Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
  Friend WithEvents mnFile As System.Windows.Forms.MenuItem
  Friend WithEvents mnRetrieveFolder As System.Windows.Forms.MenuItem
  Friend WithEvents mnExit As System.Windows.Forms.MenuItem
  Friend WithEvents mnTools As System.Windows.Forms.MenuItem
  Friend WithEvents mnSettings As System.Windows.Forms.MenuItem
  Friend WithEvents mnHelp As System.Windows.Forms.MenuItem
  Friend WithEvents mnTechSupport As System.Windows.Forms.MenuItem
  Friend WithEvents mnAbout As System.Windows.Forms.MenuItem
  Friend WithEvents lvMain As System.Windows.Forms.ListView
  Friend WithEvents JobId As System.Windows.Forms.ColumnHeader
  Friend WithEvents lblStatus As System.Windows.Forms.Label

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FileRetriever))
    Me.MainMenu1 = New System.Windows.Forms.MainMenu
    Me.mnFile = New System.Windows.Forms.MenuItem
    Me.mnRetrieveFolder = New System.Windows.Forms.MenuItem
    Me.MenuItem6 = New System.Windows.Forms.MenuItem
    Me.mnExit = New System.Windows.Forms.MenuItem
    Me.mnTools = New System.Windows.Forms.MenuItem
    Me.mnSettings = New System.Windows.Forms.MenuItem
    Me.mnHelp = New System.Windows.Forms.MenuItem
    Me.mnTechSupport = New System.Windows.Forms.MenuItem
    Me.MenuItem9 = New System.Windows.Forms.MenuItem
    Me.mnAbout = New System.Windows.Forms.MenuItem
    Me.lvMain = New System.Windows.Forms.ListView
    Me.JobId = New System.Windows.Forms.ColumnHeader
    Me.JobNumber = New System.Windows.Forms.ColumnHeader
    Me.Reference = New System.Windows.Forms.ColumnHeader
    Me.OpenDate = New System.Windows.Forms.ColumnHeader
    Me.DictatorName = New System.Windows.Forms.ColumnHeader
    Me.btnCheckForFiles = New System.Windows.Forms.Button
    Me.btnRetrieveFiles = New System.Windows.Forms.Button
    Me.btnClose = New System.Windows.Forms.Button
    Me.lblStatus = New System.Windows.Forms.Label
    Me.SuspendLayout()
    '
    'MainMenu1
    '
    Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnFile, Me.mnTools, Me.mnHelp})
    '
    'mnFile
    '
    Me.mnFile.Index = 0
    Me.mnFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnRetrieveFolder, Me.MenuItem6, Me.mnExit})
    Me.mnFile.Text = "File"
    '
    'mnRetrieveFolder
    '
    Me.mnRetrieveFolder.Index = 0
    Me.mnRetrieveFolder.Text = "Retrieve Folder"
    '
    'MenuItem6
    '
    Me.MenuItem6.Index = 1
    Me.MenuItem6.Text = "-"
    '
    'mnExit
    '
    Me.mnExit.Index = 2
    Me.mnExit.Text = "Exit"
    '
    'mnTools
    '
    Me.mnTools.Index = 1
    Me.mnTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnSettings})
    Me.mnTools.Text = "Tools"
    '
    'mnSettings
    '
    Me.mnSettings.Index = 0
    Me.mnSettings.Text = "Settings"
    '
    'mnHelp
    '
    Me.mnHelp.Index = 2
    Me.mnHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnTechSupport, Me.MenuItem9, Me.mnAbout})
    Me.mnHelp.Text = "Help"
    '
    'mnTechSupport
    '
    Me.mnTechSupport.Index = 0
    Me.mnTechSupport.Text = "Tech Support"
    '
    'MenuItem9
    '
    Me.MenuItem9.Index = 1
    Me.MenuItem9.Text = "-"
    '
    'mnAbout
    '
    Me.mnAbout.Index = 2
    Me.mnAbout.Text = "About"
    '
    'lvMain
    '
    Me.lvMain.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.JobId, Me.JobNumber, Me.Reference, Me.OpenDate, Me.DictatorName})
    Me.lvMain.Location = New System.Drawing.Point(8, 8)
    Me.lvMain.Name = "lvMain"
    Me.lvMain.Size = New System.Drawing.Size(392, 184)
    Me.lvMain.TabIndex = 0
    Me.lvMain.View = System.Windows.Forms.View.Details
    '
    'JobId
    '
    Me.JobId.Text = "Job Id"
    Me.JobId.Width = 0
    '
    'JobNumber
    '
    Me.JobNumber.Text = "Job Number"
    Me.JobNumber.Width = 85
    '
    'Reference
    '
    Me.Reference.Text = "Reference"
    Me.Reference.Width = 105
    '
    'OpenDate
    '
    Me.OpenDate.Text = "Open Date"
    Me.OpenDate.Width = 85
    '
    'DictatorName
    '
    Me.DictatorName.Text = "Dictator Name"
    Me.DictatorName.Width = 113
    '
    'btnCheckForFiles
    '
    Me.btnCheckForFiles.Location = New System.Drawing.Point(104, 224)
    Me.btnCheckForFiles.Name = "btnCheckForFiles"
    Me.btnCheckForFiles.Size = New System.Drawing.Size(96, 23)
    Me.btnCheckForFiles.TabIndex = 1
    Me.btnCheckForFiles.Text = "Check For Files"
    '
    'btnRetrieveFiles
    '
    Me.btnRetrieveFiles.Enabled = False
    Me.btnRetrieveFiles.Location = New System.Drawing.Point(216, 224)
    Me.btnRetrieveFiles.Name = "btnRetrieveFiles"
    Me.btnRetrieveFiles.Size = New System.Drawing.Size(88, 23)
    Me.btnRetrieveFiles.TabIndex = 2
    Me.btnRetrieveFiles.Text = "Retrieve Files"
    '
    'btnClose
    '
    Me.btnClose.Location = New System.Drawing.Point(320, 224)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.TabIndex = 3
    Me.btnClose.Text = "Close"
    '
    'lblStatus
    '
    Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblStatus.Location = New System.Drawing.Point(8, 192)
    Me.lblStatus.Name = "lblStatus"
    Me.lblStatus.Size = New System.Drawing.Size(392, 16)
    Me.lblStatus.TabIndex = 4
    '
    'FileRetriever
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(408, 257)
    Me.Controls.Add(Me.lblStatus)
    Me.Controls.Add(Me.btnClose)
    Me.Controls.Add(Me.btnRetrieveFiles)
    Me.Controls.Add(Me.btnCheckForFiles)
    Me.Controls.Add(Me.lvMain)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Menu = Me.MainMenu1
    Me.Name = "FileRetriever"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "BeldaNex File Retriever"
    Me.ResumeLayout(False)

  End Sub

#End Region

End Class
