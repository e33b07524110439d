' One form edits either the FTP or the SFTP settings of a backup job, and it picks the mode from
' its own caption when it loads. On load it reads the job's stored values from BackupJobs.xml and
' decrypts the password. Save and Clear do not write the XML file. Instead they copy values into,
' or blank, public fields on frmJob and toggle frmJob's matching radio button. strJobName must be
' set before the form loads, because it selects the XML section that is read.
Imports AMS.Profile

Public Class frmFTP

    ''' <summary>
    ''' Names the XML section read on load, so the caller must assign it before the form is shown.
    ''' </summary>
    Public strJobName As String
    ''' <summary>
    ''' Holds "FTP" or "SFTP" once Load has run, and every later handler branches on it to decide
    ''' which set of frmJob fields to touch.
    ''' </summary>
    Dim strFTPType As String

    Private Sub frmFTP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only an exact "FTP" caption gives FTP mode, so any other caption, including an empty
        ' one, falls through to SFTP mode. The fingerprint controls are hidden only in FTP mode.
        If Me.Text = "FTP" Then
            lblFingerprint.Visible = False
            txtFingerprint.Visible = False
            lblSettings.Text = "FTP Settings"
            strFTPType = "FTP"
        Else
            lblSettings.Text = "SFTP Settings"
            strFTPType = "SFTP"
        End If

        Dim strPassword As String

        Dim objXML As New Xml() ' using AMS.Profile
        objXML.Name = gstrAppPath & "\BackupJobs.xml"

        ' read from the XML file
        Using objbuff As XmlBuffer = objXML.Buffer() ' using AMS.Profile
            If strFTPType = "FTP" Then
                Me.txtHost.Text = CType(objXML.GetValue(strJobName, "FTPHost"), String)
                Me.txtUser.Text = CType(objXML.GetValue(strJobName, "FTPUser"), String)
                strPassword = CType(objXML.GetValue(strJobName, "FTPPassword"), String)
                ' The string comparison > "" is true only for non-empty text, so a missing or
                ' blank stored password skips Decrypt and leaves the box empty.
                If strPassword > "" Then
                    strPassword = Decrypt(strPassword)
                Else
                    strPassword = ""
                End If
                Me.txtPassword.Text = strPassword
                Me.txtPath.Text = CType(objXML.GetValue(strJobName, "FTPPath"), String)
                Me.txtAltTempFolder.Text = CType(objXML.GetValue(strJobName, "FTPAltTempFolder"), String)
            Else  ' SFTP
                ' The SFTP keys repeat the FTP ones with an SFTP prefix and add SFTPFingerprint,
                ' so one job section can hold both sets side by side.
                Me.txtHost.Text = CType(objXML.GetValue(strJobName, "SFTPHost"), String)
                Me.txtUser.Text = CType(objXML.GetValue(strJobName, "SFTPUser"), String)
                strPassword = CType(objXML.GetValue(strJobName, "SFTPPassword"), String)
                If strPassword > "" Then
                    strPassword = Decrypt(strPassword)
                Else
                    strPassword = ""
                End If
                Me.txtPassword.Text = strPassword
                Me.txtPath.Text = CType(objXML.GetValue(strJobName, "SFTPPath"), String)
                Me.txtFingerprint.Text = CType(objXML.GetValue(strJobName, "SFTPFingerprint"), String)
                Me.txtAltTempFolder.Text = CType(objXML.GetValue(strJobName, "SFTPAltTempFolder"), String)
            End If

        End Using

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' confirm they want to clear the settings
        Dim vbResult As MsgBoxResult = MsgBox("Are you sure you want to clear any " & strFTPType & " settings?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
        ' Answering No leaves the form open and changes nothing.
        If vbResult = MsgBoxResult.Yes Then
            If strFTPType = "FTP" Then
                ' The radio button is unchecked first, and then both its fields and the form are
                ' cleared.
                frmJob.radFTP.Checked = False
            Else
                frmJob.radSFTP.Checked = False
            End If
            ' clear the variables so they are not saved in the XML file
            If strFTPType = "FTP" Then
                frmJob.strFTPHost = ""
                frmJob.strFTPUser = ""
                frmJob.strFTPPassword = ""
                frmJob.strFTPPath = ""
                frmJob.strFTPAltTempFolder = ""
            Else
                frmJob.strSFTPHost = ""
                frmJob.strSFTPUser = ""
                frmJob.strSFTPPassword = ""
                frmJob.strSFTPPath = ""
                frmJob.strSFTPFingerprint = ""
                frmJob.strSFTPAltTempFolder = ""
            End If
            Me.Close()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim blnError As Boolean = False
        ' Remote path and alternate temp folder may be empty, while host, user and password are
        ' always required.
        If Me.txtHost.Text = "" Or Me.txtUser.Text = "" Or Me.txtPassword.Text = "" Then
            blnError = True
        End If

        If strFTPType = "SFTP" Then
            ' The fingerprint is required only in SFTP mode, because in FTP mode its box is hidden
            ' and never filled.
            If Me.txtFingerprint.Text = "" Then
                blnError = True
            End If
        End If

        If blnError Then
            MsgBox("All entries (apart from Remote Path) must be completed", MsgBoxStyle.Information)
            ' The form stays open so the user can fill the missing entries.
            Exit Sub
        End If

        ' confirm they want to save the settings
        Dim vbResult As MsgBoxResult = MsgBox("Are you sure you want to save these " & strFTPType & " settings?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
        If vbResult = MsgBoxResult.Yes Then
            ' The host doubles as the location text shown on the job form.
            frmJob.txtLocation.Text = Me.txtHost.Text

            ' save variables so that they can be saved in the XML file
            frmJob.strBackupType = strFTPType
            If strFTPType = "FTP" Then
                frmJob.strFTPHost = Me.txtHost.Text
                frmJob.strFTPUser = Me.txtUser.Text
                frmJob.strFTPPassword = Me.txtPassword.Text
                frmJob.strFTPPath = Me.txtPath.Text
                frmJob.strFTPAltTempFolder = Me.txtAltTempFolder.Text
            Else
                frmJob.strSFTPHost = Me.txtHost.Text
                frmJob.strSFTPUser = Me.txtUser.Text
                frmJob.strSFTPPassword = Me.txtPassword.Text
                frmJob.strSFTPPath = Me.txtPath.Text
                frmJob.strSFTPFingerprint = Me.txtFingerprint.Text
                frmJob.strSFTPAltTempFolder = Me.txtAltTempFolder.Text
            End If
            ' set the relevant radio button to checked, once its settings are handed over (its
            ' CheckedChanged handler refuses the change while they are empty)
            If strFTPType = "FTP" Then
                frmJob.radFTP.Checked = True
            Else
                frmJob.radSFTP.Checked = True
            End If

        End If
        ' The form closes whether or not the save was confirmed, so answering No discards the
        ' edits.
        Me.Close()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FolderDialog.ShowDialog()
        Dim value As String = FolderDialog.SelectedPath
        ' If no folder is chosen, the existing alternate temp folder text is kept.
        If value > "" Then
            Me.txtAltTempFolder.Text = value
        End If

    End Sub

    Private Sub btnPW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPW.Click
        If btnPW.Text = "Display" Then
            ' A PasswordChar of ChrW(0) turns masking off and shows the plain text. The else
            ' branch restores the bullet mask, and the button caption always names the next
            ' action.
            txtPassword.PasswordChar = ChrW(0)
            btnPW.Text = "Hide"
        Else
            txtPassword.PasswordChar = ChrW(8226)
            btnPW.Text = "Display"
        End If
    End Sub
End Class
