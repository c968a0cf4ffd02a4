Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents gbCourierInformation As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLogin As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtGUID As System.Windows.Forms.TextBox
    Friend WithEvents gbRemoteInformation As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtWebAddress As System.Windows.Forms.TextBox
    Friend WithEvents gbLocalInformation As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtLocalDirectory As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents gbFileRenaming As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblExample As System.Windows.Forms.Label
    Friend WithEvents lbCurrentOrder As System.Windows.Forms.ListBox
    Friend WithEvents lbAvailable As System.Windows.Forms.ListBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.gbCourierInformation = New System.Windows.Forms.GroupBox
        Me.txtGUID = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtLogin = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.gbRemoteInformation = New System.Windows.Forms.GroupBox
        Me.txtWebAddress = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.gbLocalInformation = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.txtLocalDirectory = New System.Windows.Forms.TextBox
        Me.gbFileRenaming = New System.Windows.Forms.GroupBox
        Me.lblExample = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lbCurrentOrder = New System.Windows.Forms.ListBox
        Me.lbAvailable = New System.Windows.Forms.ListBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.gbCourierInformation.SuspendLayout()
        Me.gbRemoteInformation.SuspendLayout()
        Me.gbLocalInformation.SuspendLayout()
        Me.gbFileRenaming.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbCourierInformation
        '
        Me.gbCourierInformation.Controls.Add(Me.txtGUID)
        Me.gbCourierInformation.Controls.Add(Me.txtPassword)
        Me.gbCourierInformation.Controls.Add(Me.txtLogin)
        Me.gbCourierInformation.Controls.Add(Me.Label3)
        Me.gbCourierInformation.Controls.Add(Me.Label2)
        Me.gbCourierInformation.Controls.Add(Me.Label1)
        Me.gbCourierInformation.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.gbCourierInformation.Location = New System.Drawing.Point(8, 8)
        Me.gbCourierInformation.Name = "gbCourierInformation"
        Me.gbCourierInformation.Size = New System.Drawing.Size(344, 72)
        Me.gbCourierInformation.TabIndex = 0
        Me.gbCourierInformation.TabStop = False
        Me.gbCourierInformation.Text = "Courier Information"
        '
        'txtGUID
        '
        Me.txtGUID.Location = New System.Drawing.Point(232, 40)
        Me.txtGUID.Name = "txtGUID"
        Me.txtGUID.TabIndex = 5
        Me.txtGUID.Text = ""
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(120, 40)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.TabIndex = 4
        Me.txtPassword.Text = ""
        '
        'txtLogin
        '
        Me.txtLogin.Location = New System.Drawing.Point(8, 40)
        Me.txtLogin.Name = "txtLogin"
        Me.txtLogin.TabIndex = 3
        Me.txtLogin.Text = ""
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(232, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "GUID:"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(120, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Password:"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Login:"
        '
        'gbRemoteInformation
        '
        Me.gbRemoteInformation.Controls.Add(Me.txtWebAddress)
        Me.gbRemoteInformation.Controls.Add(Me.Label4)
        Me.gbRemoteInformation.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.gbRemoteInformation.Location = New System.Drawing.Point(8, 88)
        Me.gbRemoteInformation.Name = "gbRemoteInformation"
        Me.gbRemoteInformation.Size = New System.Drawing.Size(344, 72)
        Me.gbRemoteInformation.TabIndex = 1
        Me.gbRemoteInformation.TabStop = False
        Me.gbRemoteInformation.Text = "Remote Information"
        '
        'txtWebAddress
        '
        Me.txtWebAddress.Location = New System.Drawing.Point(8, 40)
        Me.txtWebAddress.Name = "txtWebAddress"
        Me.txtWebAddress.Size = New System.Drawing.Size(320, 20)
        Me.txtWebAddress.TabIndex = 1
        Me.txtWebAddress.Text = "https://www.transcripthost.example/remote_tools/"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Web Address:"
        '
        'gbLocalInformation
        '
        Me.gbLocalInformation.Controls.Add(Me.Label5)
        Me.gbLocalInformation.Controls.Add(Me.btnBrowse)
        Me.gbLocalInformation.Controls.Add(Me.txtLocalDirectory)
        Me.gbLocalInformation.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.gbLocalInformation.Location = New System.Drawing.Point(8, 168)
        Me.gbLocalInformation.Name = "gbLocalInformation"
        Me.gbLocalInformation.Size = New System.Drawing.Size(344, 72)
        Me.gbLocalInformation.TabIndex = 2
        Me.gbLocalInformation.TabStop = False
        Me.gbLocalInformation.Text = "Local Informaiton"
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Local Directory:"
        '
        'btnBrowse
        '
        Me.btnBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBrowse.Location = New System.Drawing.Point(272, 40)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(64, 23)
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.Text = "Browse"
        '
        'txtLocalDirectory
        '
        Me.txtLocalDirectory.Location = New System.Drawing.Point(8, 40)
        Me.txtLocalDirectory.Name = "txtLocalDirectory"
        Me.txtLocalDirectory.Size = New System.Drawing.Size(256, 20)
        Me.txtLocalDirectory.TabIndex = 0
        Me.txtLocalDirectory.Text = ""
        '
        'gbFileRenaming
        '
        Me.gbFileRenaming.Controls.Add(Me.lblExample)
        Me.gbFileRenaming.Controls.Add(Me.Label8)
        Me.gbFileRenaming.Controls.Add(Me.btnRemove)
        Me.gbFileRenaming.Controls.Add(Me.btnAdd)
        Me.gbFileRenaming.Controls.Add(Me.Label7)
        Me.gbFileRenaming.Controls.Add(Me.Label6)
        Me.gbFileRenaming.Controls.Add(Me.lbCurrentOrder)
        Me.gbFileRenaming.Controls.Add(Me.lbAvailable)
        Me.gbFileRenaming.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.gbFileRenaming.Location = New System.Drawing.Point(8, 248)
        Me.gbFileRenaming.Name = "gbFileRenaming"
        Me.gbFileRenaming.Size = New System.Drawing.Size(344, 160)
        Me.gbFileRenaming.TabIndex = 3
        Me.gbFileRenaming.TabStop = False
        Me.gbFileRenaming.Text = "File Renaming"
        '
        'lblExample
        '
        Me.lblExample.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExample.Location = New System.Drawing.Point(16, 136)
        Me.lblExample.Name = "lblExample"
        Me.lblExample.Size = New System.Drawing.Size(312, 16)
        Me.lblExample.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(16, 112)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 16)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Example:"
        '
        'btnRemove
        '
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRemove.Location = New System.Drawing.Point(144, 72)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(56, 16)
        Me.btnRemove.TabIndex = 5
        Me.btnRemove.Text = "<<"
        '
        'btnAdd
        '
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAdd.Location = New System.Drawing.Point(144, 48)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(56, 16)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.Text = ">>"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(208, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 16)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Current Order:"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(16, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Available Choices:"
        '
        'lbCurrentOrder
        '
        Me.lbCurrentOrder.Items.AddRange(New Object() {"Job Name"})
        Me.lbCurrentOrder.Location = New System.Drawing.Point(208, 40)
        Me.lbCurrentOrder.Name = "lbCurrentOrder"
        Me.lbCurrentOrder.Size = New System.Drawing.Size(120, 56)
        Me.lbCurrentOrder.TabIndex = 1
        '
        'lbAvailable
        '
        Me.lbAvailable.Items.AddRange(New Object() {"Job Name", "Reference", "Dictator (FirstLast)", "Dictator (Last,First)"})
        Me.lbAvailable.Location = New System.Drawing.Point(16, 40)
        Me.lbAvailable.Name = "lbAvailable"
        Me.lbAvailable.Size = New System.Drawing.Size(120, 56)
        Me.lbAvailable.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(112, 424)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(192, 424)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.TabIndex = 5
        Me.btnApply.Text = "Apply"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(272, 424)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'Settings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(360, 454)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gbFileRenaming)
        Me.Controls.Add(Me.gbLocalInformation)
        Me.Controls.Add(Me.gbRemoteInformation)
        Me.Controls.Add(Me.gbCourierInformation)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.gbCourierInformation.ResumeLayout(False)
        Me.gbRemoteInformation.ResumeLayout(False)
        Me.gbLocalInformation.ResumeLayout(False)
        Me.gbFileRenaming.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
