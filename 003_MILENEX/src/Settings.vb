' Drives a settings window for login details, a GUID, a web address, a download folder and an
' ordered list of file-name fields, loading them through ConfigProc on open and saving them back
' as a CurrentSettings object. The Apply button's Enabled state serves as the unsaved-changes
' flag: every edit, add or remove turns it on, and Apply turns it off. OK saves only while that
' flag is on, then closes. Adding or removing a field rebuilds a preview file name in lblExample
' from fixed sample values, and that preview text is saved along with the other fields.
Imports MILENEX.Libraries.Configuration

Partial Public Class Settings

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' With no stored settings, the order list is reset to the single "Job Name" field so it never
    ''' starts empty. Otherwise each text box is filled from storage. Assigning Text raises
    ''' TextChanged whenever the value differs, and those handlers enable Apply.
    ''' </summary>
    Private Sub Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cp As New Libraries.Configuration.ConfigProc

        If Not cp.SettingsExist Then
            lbCurrentOrder.Items.Clear()
            lbCurrentOrder.Items.Add("Job Name")
        Else
            Dim current As CurrentSettings = cp.GetSettings

            txtLogin.Text = current.Login
            txtPassword.Text = current.Password
            txtGUID.Text = current.GUID
            txtWebAddress.Text = current.Address
            txtLocalDirectory.Text = current.DownloadDirectory
            lblExample.Text = current.Example

            ' An empty stored Choices collection leaves the list as the designer built it instead
            ' of clearing it, which keeps at least one entry for the preview code's Items(0)
            ' lookup.
            If current.Choices.Count > 0 Then
                lbCurrentOrder.Items.Clear()
                For Each strChoice As String In current.Choices
                    lbCurrentOrder.Items.Add(strChoice)
                Next
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim fbd As New System.Windows.Forms.FolderBrowserDialog

        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtLocalDirectory.Text = fbd.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Disabling Apply first clears the unsaved-changes flag that btnOK_Click checks. The list is
    ''' copied in its displayed order, so the saved Choices keep the user's field order.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        btnApply.Enabled = False

        Dim current As New CurrentSettings

        current.Login = txtLogin.Text
        current.Password = txtPassword.Text
        current.GUID = txtGUID.Text
        current.Address = txtWebAddress.Text
        current.DownloadDirectory = txtLocalDirectory.Text
        current.Example = lblExample.Text

        For Each item As String In lbCurrentOrder.Items
            current.Choices.Add(item)
        Next

        Dim cp As New ConfigProc
        cp.SaveSettings(current)
    End Sub

    ''' <summary>
    ''' Skips saving when Apply is disabled, meaning nothing has changed since the last Apply. For
    ''' example, edit the login, press Apply, then OK: only the Apply click saves. This builds the
    ''' same CurrentSettings as btnApply_Click, so a change to one should be made to both.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If btnApply.Enabled Then
            Dim current As New CurrentSettings

            current.Login = txtLogin.Text
            current.Password = txtPassword.Text
            current.GUID = txtGUID.Text
            current.Address = txtWebAddress.Text
            current.DownloadDirectory = txtLocalDirectory.Text
            current.Example = lblExample.Text

            For Each item As String In lbCurrentOrder.Items
                current.Choices.Add(item)
            Next

            Dim cp As New ConfigProc
            cp.SaveSettings(current)
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Apply is enabled before validation, so a rejected add still marks the form as changed. The
    ''' four local strings are the sample values shown in the preview, one for each known field
    ''' name.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        btnApply.Enabled = True

        Dim strDictatorLastFirst As String = "SmithMD,John"
        Dim strDictatorFirstLast As String = "JohnSmithMD"
        Dim strJobname As String = "06-00658545"
        Dim strReferenceNum As String = "Jones_Fred"

        If lbAvailable.SelectedIndices.Count <= 0 Then
            MsgBox("Please make a selection from the 'Available Choices' list.")
            Exit Sub
        End If

        Dim strChoice As String = CStr(lbAvailable.SelectedItem)

        ' Duplicates are refused, so each field appears at most once in a list built through this
        ' button.
        If lbCurrentOrder.Items.Contains(strChoice) Then
            MsgBox("The current list already contains this item.")
            Exit Sub
        Else
            lbCurrentOrder.Items.Add(strChoice)
            lbCurrentOrder.Refresh()
        End If

        ' Each field's sample value is joined to the next with an underscore, in list order, and
        ' ".doc" is appended. For example, "Job Name" then "Reference" gives the job sample, "_",
        ' the reference sample, then ".doc". Three fields would give two underscores.
        If lbCurrentOrder.Items.Count > 1 Then
            Dim strFieldSample As String
            Dim strExample As String
            Dim x As Integer = 0

            For Each item As String In lbCurrentOrder.Items
                ' Matches exact display strings, so these must stay identical to the entries in
                ' lbAvailable.
                Select Case item
                    Case "Job Name"
                        strFieldSample = strJobname
                    Case "Reference"
                        strFieldSample = strReferenceNum
                    Case "Dictator (FirstLast)"
                        strFieldSample = strDictatorFirstLast
                    Case "Dictator (Last,First)"
                        strFieldSample = strDictatorLastFirst
                End Select

                If x <= 0 Then
                    strExample = strFieldSample
                Else
                    strExample = strExample & "_" & strFieldSample
                End If

                x += 1
            Next

            lblExample.Text = strExample & ".doc"
        Else
            Dim strFieldSample As String
            Select Case CStr(lbCurrentOrder.Items(0))
                Case "Job Name"
                    strFieldSample = strJobname
                Case "Reference"
                    strFieldSample = strReferenceNum
                Case "Dictator (FirstLast)"
                    strFieldSample = strDictatorFirstLast
                Case "Dictator (Last,First)"
                    strFieldSample = strDictatorLastFirst
            End Select

            lblExample.Text = strFieldSample & ".doc"
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        btnApply.Enabled = True

        Dim strDictatorLastFirst As String = "SmithMD,John"
        Dim strDictatorFirstLast As String = "JohnSmithMD"
        Dim strJobname As String = "06-00658545"
        Dim strReferenceNum As String = "Jones_Fred"

        ' Only the first selected index is used, so removing several items takes several clicks.
        If lbCurrentOrder.SelectedIndices.Count <= 0 Then
            MsgBox("Please select an item to remove.")
            Exit Sub
        End If

        ' Refusing to remove the last item keeps the list non-empty, which the Items(0) lookup in
        ' both preview branches depends on.
        If lbCurrentOrder.Items.Count <= 1 Then
            MsgBox("Cannot remove only item.  Please add another before removing this item.")
            Exit Sub
        End If

        ' Removal is by value. Because btnAdd_Click blocks duplicates, this removes the selected
        ' entry.
        lbCurrentOrder.Items.Remove(lbCurrentOrder.Items(lbCurrentOrder.SelectedIndices(0)))
        lbCurrentOrder.Refresh()

        ' Rebuilds the preview exactly as btnAdd_Click does, so both copies of this logic must
        ' change together.
        If lbCurrentOrder.Items.Count > 1 Then
            Dim strFieldSample As String
            Dim strExample As String
            Dim x As Integer = 0

            For Each item As String In lbCurrentOrder.Items
                Select Case item
                    Case "Job Name"
                        strFieldSample = strJobname
                    Case "Reference"
                        strFieldSample = strReferenceNum
                    Case "Dictator (FirstLast)"
                        strFieldSample = strDictatorFirstLast
                    Case "Dictator (Last,First)"
                        strFieldSample = strDictatorLastFirst
                End Select

                If x <= 0 Then
                    strExample = strFieldSample
                Else
                    strExample = strExample & "_" & strFieldSample
                End If

                x += 1
            Next

            lblExample.Text = strExample & ".doc"
        Else
            Dim strFieldSample As String
            Select Case CStr(lbCurrentOrder.Items(0))
                Case "Job Name"
                    strFieldSample = strJobname
                Case "Reference"
                    strFieldSample = strReferenceNum
                Case "Dictator (FirstLast)"
                    strFieldSample = strDictatorFirstLast
                Case "Dictator (Last,First)"
                    strFieldSample = strDictatorLastFirst
            End Select

            lblExample.Text = strFieldSample & ".doc"
        End If
    End Sub

    ''' <summary>
    ''' This and the other TextChanged handlers below only mark the form as changed, so OK will
    ''' save. They do not validate anything.
    ''' </summary>
    Private Sub txtLogin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLogin.TextChanged
        btnApply.Enabled = True
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        btnApply.Enabled = True
    End Sub

    Private Sub txtGUID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGUID.TextChanged
        btnApply.Enabled = True
    End Sub

    Private Sub txtWebAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWebAddress.TextChanged
        btnApply.Enabled = True
    End Sub

    Private Sub txtLocalDirectory_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLocalDirectory.TextChanged
        btnApply.Enabled = True
    End Sub

End Class
