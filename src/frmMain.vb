' Backs up named jobs kept as sections of BackupJobs.xml beside the executable. Each job lists
' files or folders and a destination, which is a folder, an FTP server or an SFTP server.
' LoadJobList fills the job list from those sections, and selecting a job runs LoadJobs, which
' fills dtFolderFiles with the job's items and shows the job's Windows scheduled task, if any.
' DoJob reads the destination settings, may close a named program, archives each item with 7-Zip
' through ArchiveItem, uploads through WinSCP for FTP and SFTP, and then starts the program again.
' DoJob depends on LoadJobs having filled dtFolderFiles first.
Imports System
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports AMS.Profile
Imports WinSCP
Imports Microsoft.Win32.TaskScheduler


Public Class frmMain
    ''' <summary>
    ''' Items of the selected job, one row per file or folder. LoadJobs fills it and DoJob reads it,
    ''' so its contents always belong to whatever job LoadJobs last loaded.
    ''' </summary>
    Private dtFolderFiles As DataTable
    ''' <summary>
    ''' Job name: the section name in BackupJobs.xml, the prefix of each list entry, and the name of
    ''' the job's scheduled task.
    ''' </summary>
    Public mstrJob As String
    ''' <summary>
    ''' True when the form was started with one command-line argument; it suppresses message boxes
    ''' so an unattended run never waits on a dialog.
    ''' </summary>
    Public mblnScheduled As Boolean = False

    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If dtFolderFiles IsNot Nothing Then
            dtFolderFiles.Dispose()
        End If
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Give the form the min dimensions, ensuring the size set at design time is overwritten
        Me.Width = 704
        Me.Height = 555

        gstrAppPath = My.Application.Info.DirectoryPath

        Text = "ZipBackUp " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
        Dim args As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Application.CommandLineArgs
        ' Exactly one argument is taken as the job name for an unattended run; zero or two or more
        ' arguments open the form normally.
        If args.Count = 1 Then
            mblnScheduled = True
            mstrJob = args.Item(0)
        End If

        ' The column names here are the keys LoadJobs writes and DoJob reads, so they must stay in
        ' step with both.
        dtFolderFiles = New DataTable
        dtFolderFiles.Columns.Add("ItemType", System.Type.GetType("System.String"))
        dtFolderFiles.Columns.Add("ItemLocation", System.Type.GetType("System.String"))
        dtFolderFiles.Columns.Add("ItemName", System.Type.GetType("System.String"))

        dgvBackups.Columns.Clear()
        dgvBackups.Rows.Clear()

        LoadJobList()
        ' A Nothing or empty mstrJob compares as not greater than "", so only a named job runs.
        ' The form closes before the timer is enabled.
        If mblnScheduled AndAlso mstrJob > "" Then
            LoadJobs()
            DoJob()
            Me.Close()
        End If

        timerLoad.Enabled = True
    End Sub

    Private Function DoJob() As Boolean
        Dim x As Integer
        Dim JobXml As Xml = New Xml
        Dim strBackType As String
        Dim strBackLocation As String = ""
        Dim strServer As String = ""
        Dim strUser As String = ""
        Dim strPassword As String = ""
        Dim strFingerprint As String = ""
        Dim strEncPas As String = ""
        Dim strFTPPath As String = ""
        Dim strAltTemp As String = ""
        Dim strSepFolder As String
        Dim strJobStopper As String = ""
        Dim blnSeparateFolder As Boolean
        ' The stamp is eight date digits, an underscore and hour plus minute; a run at 9:05 ends
        ' in _0905. It names archives, separate folders and staging folders for this run.
        Dim strDate As String = Format(Now, "yyyyMMdd_HHmm")


        JobXml.Name = gstrAppPath & "\BackupJobs.xml"
        Using JobXml.Buffer()
            strSepFolder = JobXml.GetValue(mstrJob, "SeparateFolder")
            strJobStopper = JobXml.GetValue(mstrJob, "StopJob")
            ' Only a stored value of 1 turns on the separate folder; text, other numbers or a
            ' missing key leave it off.
            If IsNumeric(strSepFolder) Then
                If CInt(strSepFolder) = 1 Then
                    blnSeparateFolder = True
                Else
                    blnSeparateFolder = False
                End If
            Else
                blnSeparateFolder = False
            End If

            strBackType = JobXml.GetValue(mstrJob, "BackupType")
            ' An unknown BackupType reads no destination settings. The later Select then matches
            ' nothing, so the job only stops and restarts the named program and returns True.
            Select Case strBackType
                Case "Folder"
                    strBackLocation = JobXml.GetValue(mstrJob, "BackupLocation")
                Case "FTP"
                    strServer = JobXml.GetValue(mstrJob, "FTPHost")
                    strUser = JobXml.GetValue(mstrJob, "FTPUser")
                    strEncPas = JobXml.GetValue(mstrJob, "FTPPassword")
                    ' Decrypt is called only for a stored non-empty value; an empty stored
                    ' password stays empty.
                    If strEncPas > "" Then
                        strPassword = Decrypt(strEncPas)
                    Else
                        strPassword = ""
                    End If
                    strFTPPath = JobXml.GetValue(mstrJob, "FTPPath")
                    strAltTemp = JobXml.GetValue(mstrJob, "FTPAltTempFolder")
                Case "SFTP"
                    strServer = JobXml.GetValue(mstrJob, "SFTPHost")
                    strUser = JobXml.GetValue(mstrJob, "SFTPUser")
                    strEncPas = JobXml.GetValue(mstrJob, "SFTPPassword")
                    If strEncPas > "" Then
                        strPassword = Decrypt(strEncPas)
                    Else
                        strPassword = ""
                    End If
                    strFTPPath = JobXml.GetValue(mstrJob, "SFTPPath")
                    strFingerprint = JobXml.GetValue(mstrJob, "SFTPFingerprint")
                    strAltTemp = JobXml.GetValue(mstrJob, "SFTPAltTempFolder")
            End Select
        End Using
        If strJobStopper > "" Then
            ' Only the text before the first dot is matched; a value without a dot is matched whole.
            Dim strFileWithoutEXE As String = strJobStopper
            If InStr(strJobStopper, ".") > 0 Then strFileWithoutEXE = Strings.Left(strJobStopper, InStr(strJobStopper, ".") - 1)
            ' Process names carry no extension, which is why the extension was removed above.
            Dim processes() As Process
            processes = Process.GetProcesses
            For Each SingleProcess As Process In processes
                ' The whole name must match, in any case.
                If String.Equals(SingleProcess.ProcessName, strFileWithoutEXE, StringComparison.OrdinalIgnoreCase) Then
                    ' A match whose CloseMainWindow returns False is passed over and the loop goes
                    ' on to the next match. The first match that accepts the close is given five
                    ' seconds, killed if still running, and ends the search.
                    If SingleProcess.CloseMainWindow Then
                        SingleProcess.WaitForExit(5000)
                        If Not SingleProcess.HasExited Then
                            SingleProcess.Kill()
                            Exit For
                        Else
                            SingleProcess.Close()
                            Exit For
                        End If
                    End If
                End If
            Next
        End If

        Select Case strBackType
            Case "Folder"
                Try
                    If blnSeparateFolder Then
                        ' With base E:\Bk and job Nightly, the archives go into E:\Bk\Nightly_
                        ' followed by the stamp, and that folder becomes the new base.
                        My.Computer.FileSystem.CreateDirectory(strBackLocation & "\" & mstrJob & "_" & strDate)
                        strBackLocation = strBackLocation & "\" & mstrJob & "_" & strDate
                    End If
                    For x = 0 To dtFolderFiles.Rows.Count - 1
                        Dim sourcedir As String = dtFolderFiles.Rows(x).Item("ItemLocation")
                        ' Each archive is named from the item's name plus the run stamp, so
                        ' repeated runs in different minutes don't overwrite each other.
                        Dim destzip As String = strBackLocation & "\" & dtFolderFiles.Rows(x).Item("ItemName") & "_" & strDate & ".7z"
                        ArchiveItem(sourcedir, destzip)
                    Next
                Catch ex As Exception
                    Return JobFailed(ex, strJobStopper)
                End Try
            Case "FTP"
                Try
                    Dim sessionOptions = New SessionOptions()
                    With sessionOptions
                        .Protocol = Protocol.Ftp
                        .HostName = strServer
                        .UserName = strUser
                        .Password = strPassword
                    End With

                    Using session = New Session()
                        Dim result As OperationResultBase
                        ' Connect
                        session.Open(sessionOptions)

                        ' Upload files
                        Dim transferOptions As TransferOptions
                        transferOptions = New TransferOptions()
                        transferOptions.TransferMode = TransferMode.Binary
                        If strFTPPath > "" Then
                            ' Backslashes become slashes and a doubled slash is collapsed, so
                            ' \Backups\daily becomes /Backups/daily/ once the trailing slash is
                            ' added. An empty path means the server root.
                            strFTPPath = Replace(strFTPPath, "\", "/")
                            strFTPPath = Replace(strFTPPath, "//", "/")
                            If Strings.Right(strFTPPath, 1) <> "/" Then
                                strFTPPath = strFTPPath & "/"
                            End If
                        Else
                            strFTPPath = "/"
                        End If
                        If blnSeparateFolder Then
                            ' The per-run folder sits under the remote path and is created on the
                            ' server before any upload targets it.
                            strFTPPath = strFTPPath & mstrJob & "_" & strDate & "/"
                            session.CreateDirectory(strFTPPath)
                        End If
                        Dim strAltTempFolder As String
                        If strAltTemp = "" Then
                            ' Archives are staged locally in a folder named after the job and
                            ' stamp, either under the user's temp folder or under the configured
                            ' alternative temp folder.
                            strAltTempFolder = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, mstrJob & "_" & strDate)
                            If Not Directory.Exists(strAltTempFolder) Then
                                Directory.CreateDirectory(strAltTempFolder)
                            End If
                        Else
                            ' A trailing backslash is added so the job folder is appended as a
                            ' child rather than glued onto the last folder name.
                            If Strings.Right(strAltTemp, 1) <> "\" Then
                                strAltTemp = strAltTemp & "\"
                            End If
                            strAltTempFolder = strAltTemp & mstrJob & "_" & strDate
                            If Not Directory.Exists(strAltTempFolder) Then
                                Directory.CreateDirectory(strAltTempFolder)
                            End If
                        End If
                        For x = 0 To dtFolderFiles.Rows.Count - 1
                            Dim sourcedir As String = dtFolderFiles.Rows(x).Item("ItemLocation")
                            Dim destzip As String = strAltTempFolder & "\" & dtFolderFiles.Rows(x).Item("ItemName") & "_" & strDate & ".7z"
                            ArchiveItem(sourcedir, destzip)
                        Next
                        ' The mask uploads everything in the staging folder. The third argument
                        ' False leaves the local files in place; the folder is deleted as a whole
                        ' once the upload has been checked.
                        result = session.PutFiles(strAltTempFolder & "\*", strFTPPath, False, transferOptions)

                        ' Check for upload errors
                        result.Check()
                        session.Close()
                        Directory.Delete(strAltTempFolder, True)
                    End Using
                Catch ex As Exception
                    Return JobFailed(ex, strJobStopper)
                End Try
            Case "SFTP"
                Try
                    Dim sessionOptions = New SessionOptions()
                    With sessionOptions
                        .Protocol = Protocol.Sftp
                        .HostName = strServer
                        .UserName = strUser
                        .Password = strPassword
                        ' The server's host key is checked against the stored fingerprint when the
                        ' session opens.
                        .SshHostKeyFingerprint = strFingerprint
                    End With

                    Using session = New Session()
                        Dim result As OperationResultBase
                        ' Connect
                        session.Open(sessionOptions)

                        ' Upload files
                        Dim transferOptions As TransferOptions
                        transferOptions = New TransferOptions()
                        transferOptions.TransferMode = TransferMode.Binary
                        If strFTPPath > "" Then
                            strFTPPath = Replace(strFTPPath, "\", "/")
                            strFTPPath = Replace(strFTPPath, "//", "/")
                            If Strings.Right(strFTPPath, 1) <> "/" Then
                                strFTPPath = strFTPPath & "/"
                            End If
                        Else
                            strFTPPath = "/"
                        End If
                        If blnSeparateFolder Then
                            strFTPPath = strFTPPath & mstrJob & "_" & strDate & "/"
                            ' Same remote layout as the FTP branch: the per-run folder is created
                            ' before the upload into it.
                            session.CreateDirectory(strFTPPath)
                        End If
                        Dim strAltTempFolder As String
                        If strAltTemp = "" Then
                            strAltTempFolder = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, mstrJob & "_" & strDate)
                            If Not Directory.Exists(strAltTempFolder) Then
                                Directory.CreateDirectory(strAltTempFolder)
                            End If
                        Else
                            If Strings.Right(strAltTemp, 1) <> "\" Then
                                strAltTemp = strAltTemp & "\"
                            End If
                            strAltTempFolder = strAltTemp & mstrJob & "_" & strDate
                            If Not Directory.Exists(strAltTempFolder) Then
                                Directory.CreateDirectory(strAltTempFolder)
                            End If
                        End If
                        For x = 0 To dtFolderFiles.Rows.Count - 1
                            Dim sourcedir As String = dtFolderFiles.Rows(x).Item("ItemLocation")
                            Dim destzip As String = strAltTempFolder & "\" & dtFolderFiles.Rows(x).Item("ItemName") & "_" & strDate & ".7z"
                            ArchiveItem(sourcedir, destzip)
                        Next
                        result = session.PutFiles(strAltTempFolder & "\*", strFTPPath, False, transferOptions)

                        ' Check for upload errors
                        result.Check()
                        session.Close()
                        Directory.Delete(strAltTempFolder, True)
                    End Using
                Catch ex As Exception
                    Return JobFailed(ex, strJobStopper)
                End Try
        End Select
        ' This is reached only when no branch returned False; a failed branch starts the program
        ' again itself.
        If strJobStopper > "" Then
            ' The program closed before the backup is started again here after a successful run.
            Process.Start(strJobStopper)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Makes one 7z archive of sourcedir at destzip with 7-Zip and waits for it. Waiting keeps the
    ''' archives sequential. In the upload branches, it also ensures every archive is complete before
    ''' PutFiles runs. Any exit code but 0 (a warning or an error) throws, which fails the job.
    ''' </summary>
    Private Sub ArchiveItem(ByVal sourcedir As String, ByVal destzip As String)
        ' Switches: a adds to an archive, -t7z picks the 7z format, -ssw also compresses files
        ' open for writing, -xr!~*.* recursively skips names starting with a tilde, and -mx=5 sets
        ' the compression level.
        Dim datProcess As New ProcessStartInfo() With {
          .FileName = "7zG.exe",
          .Arguments = "a -t7z """ & destzip & """ """ & sourcedir & """ -ssw -xr!~*.* -mx=5",
          .WindowStyle = ProcessWindowStyle.Normal
        }
        Using doprocess As Process = Process.Start(datProcess)
            doprocess.WaitForExit()
            If doprocess.ExitCode <> 0 Then Throw New Exception("7-Zip ended with code " & doprocess.ExitCode & " on " & sourcedir)
        End Using
    End Sub

    ''' <summary>
    ''' A failed copy or upload branch of DoJob: the stopped program is started again and, unless the
    ''' run is scheduled, the error is shown. Returns False, DoJob's result.
    ''' </summary>
    Private Function JobFailed(ByVal ex As Exception, ByVal strJobStopper As String) As Boolean
        ' The console gets the full exception text, including the stack trace, while the message
        ' box below shows only the message.
        Console.WriteLine("Error: {0}", ex)
        If strJobStopper > "" Then Process.Start(strJobStopper)
        If Not mblnScheduled Then MsgBox("Error: " & ex.Message, MsgBoxStyle.Critical)
        Return False
    End Function

    Private Function LoadJobList() As Boolean
        Dim XmlJobsFile As Xml = New Xml
        Dim Jobs() As String
        Dim result As Integer
        Dim strBackLocation As String = ""


        ' The grid is unbound as well, so no previous job's items stay on show after the list is
        ' rebuilt.
        listJobs.Items.Clear()
        dgvBackups.DataSource = Nothing
        dgvBackups.Refresh()
        If My.Computer.FileSystem.FileExists(gstrAppPath & "\BackupJobs.xml") Then
            XmlJobsFile.Name = gstrAppPath & "\BackupJobs.xml"
            Using XmlJobsFile.Buffer()
                Jobs = XmlJobsFile.GetSectionNames
                For result = 0 To Jobs.Count - 1
                    Dim strJob As String
                    strJob = Jobs(result)
                    ' The shown location depends on the type: the backup folder for Folder,
                    ' otherwise the FTP or SFTP host.
                    Select Case CStr(XmlJobsFile.GetValue(Jobs(result), "BackupType"))
                        Case "Folder"
                            strBackLocation = XmlJobsFile.GetValue(Jobs(result), "BackupLocation")
                        Case "FTP"
                            strBackLocation = XmlJobsFile.GetValue(Jobs(result), "FTPHost")
                        Case "SFTP"
                            strBackLocation = XmlJobsFile.GetValue(Jobs(result), "SFTPHost")
                    End Select
                    ' The "Job: location" format is what listJobs_SelectedIndexChanged splits on,
                    ' taking the text before the first colon.
                    listJobs.Items.Add(strJob & ": " & strBackLocation)
                Next
            End Using
        End If

        Return True
    End Function

    

    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        ' Archives three fixed sources to fixed destinations one after another, waiting for each
        ' 7-Zip run. It does not touch the job list or dtFolderFiles.
        Dim sourcedir As String = "d:\temp\"
        Dim destzip As String = "\\fileserver.example\G-Drive\Backup\test.7z"
        Dim datProcess As New ProcessStartInfo() With {
          .FileName = "7zG.exe",
          .Arguments = "a -t7z """ & destzip & """ """ & sourcedir & """ -ssw -xr!~*.* -mx=5",
          .WindowStyle = ProcessWindowStyle.Normal
        }
        Dim doprocess As Process = Process.Start(datProcess)
        doprocess.WaitForExit()

        sourcedir = "d:\temp\Utilization_March2016-Feb2017.xlsx"
        destzip = "\\fileserver.example\G-Drive\Backup\test2.7z"
        datProcess = New ProcessStartInfo() With {
          .FileName = "7zG.exe",
          .Arguments = "a -t7z """ & destzip & """ """ & sourcedir & """ -ssw -xr!~*.* -mx=5",
          .WindowStyle = ProcessWindowStyle.Normal
        }
        doprocess = Process.Start(datProcess)
        doprocess.WaitForExit()

        sourcedir = "D:\Mail\Outlook.pst"
        destzip = "\\fileserver.example\G-Drive\Backup\Outlook.pst.7z"
        datProcess = New ProcessStartInfo() With {
          .FileName = "7zG.exe",
          .Arguments = "a -t7z """ & destzip & """ """ & sourcedir & """ -ssw -xr!~*.* -mx=5",
          .WindowStyle = ProcessWindowStyle.Normal
        }
        doprocess = Process.Start(datProcess)
        doprocess.WaitForExit()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnAddJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddJob.Click
        frmJob.mstrMode = "Add"
        frmJob.ShowDialog(Me)
        ' frmJob is the default instance, so disposing it makes the next use start from a fresh
        ' form whose mode fields are set again before it opens.
        frmJob.Dispose()
        txtJob.Text = ""
        LoadJobList()
    End Sub

    Private Sub listJobs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listJobs.SelectedIndexChanged
        If listJobs.Items.Count = 0 Then Exit Sub
        If listJobs.SelectedIndex < 0 Then Exit Sub

        If listJobs.Items.Count > 0 Then
            mstrJob = CType(listJobs.SelectedItem, String)
        End If
        ' With the entry "Nightly: D:\Backup" the colon is at position 8, so the first 7
        ' characters, "Nightly", become the job name.
        mstrJob = Strings.Left(mstrJob, InStr(mstrJob, ":") - 1)
        LoadJobs()
    End Sub

    Private Function LoadJobs() As Boolean
        Dim intCount As Integer
        Dim drSubRow As DataRow
        Dim strType As String
        Dim strLocation As String
        Dim strName As String

        ' The table is cleared first, so an empty or missing job name leaves an empty grid instead
        ' of the previous job's items.
        If dtFolderFiles IsNot Nothing Then
            Call dtFolderFiles.Clear()
        End If

        If mstrJob Is Nothing Then
            Return False
        End If

        If Not mstrJob = "" Then
            If Not My.Computer.FileSystem.FileExists(gstrAppPath & "\BackupJobs.xml") Then
                Exit Function
            End If

            btnEditSchedule.Enabled = True
            btnDeleteSchedule.Enabled = True
            btnAddSchedule.Enabled = True

            Dim XmlJobFile As Xml = New Xml
            XmlJobFile.Name = gstrAppPath & "\BackupJobs.xml"
            Using XmlJobFile.Buffer()
                ' Items holds the item count, and the keys are numbered from 1. With Items = 2,
                ' the loop reads Type1, FileFolder1 and Name1, then Type2, FileFolder2 and Name2.
                Dim x As Integer = CInt(XmlJobFile.GetValue(mstrJob, "Items"))
                For intCount = 1 To x
                    drSubRow = dtFolderFiles.NewRow
                    strType = CStr(XmlJobFile.GetValue(mstrJob, "Type" & intCount))
                    strLocation = CStr(XmlJobFile.GetValue(mstrJob, "FileFolder" & intCount))
                    strName = CStr(XmlJobFile.GetValue(mstrJob, "Name" & intCount))

                    drSubRow("ItemType") = strType
                    drSubRow("ItemLocation") = strLocation
                    drSubRow("ItemName") = strName
                    dtFolderFiles.Rows.Add(drSubRow)
                    dtFolderFiles.AcceptChanges()
                Next
            End Using

            dgvBackups.DataSource = dtFolderFiles
            dgvBackups.RowHeadersWidth = 25
            ' Column 0 is ItemType and column 1 is ItemLocation, as added in frmMain_Load.
            dgvBackups.Columns(0).Width = 70
            dgvBackups.Columns(1).Width = 250
            dgvBackups.Refresh()

            'Update the Scheduled Task if necessary
            Using ts As New Microsoft.Win32.TaskScheduler.TaskService()
                ' The task is looked up by the job's name, the same name the delete handlers
                ' remove.
                Dim ourTask As Microsoft.Win32.TaskScheduler.Task = ts.GetTask(mstrJob)
                Dim triggers As String = ""
                If ourTask Is Nothing Then
                    ' This exact text is compared by btnDeleteJob_Click and
                    ' btnDeleteSchedule_Click to tell that no task exists, so it must match there.
                    txtJob.Text = "No Scheduled Task defined"
                    btnAddSchedule.Enabled = True
                    btnEditSchedule.Enabled = False
                    btnDeleteSchedule.Enabled = False
                    Return True
                End If
                For Each taskTrigger As Microsoft.Win32.TaskScheduler.Trigger In ourTask.Definition.Triggers
                    ' The shown text is every trigger followed by ": ", then every action.
                    triggers = triggers & taskTrigger.ToString & ": "
                Next taskTrigger
                For Each taskAction As Microsoft.Win32.TaskScheduler.Action In ourTask.Definition.Actions
                    triggers = triggers & taskAction.ToString
                Next taskAction
                txtJob.Text = triggers
                btnAddSchedule.Enabled = False
            End Using
        Else
            Return False
        End If
        Return True
    End Function

    Private Sub btnEditJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditJob.Click
        If dgvBackups.SelectedRows.Count <= 0 Then Exit Sub
        frmJob.mstrMode = "Edit"
        frmJob.mstrJob = mstrJob
        frmJob.ShowDialog(Me)
        frmJob.Dispose()
        txtJob.Text = ""
        LoadJobList()
    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        ' And evaluates both sides. A run needs a selected job with at least one loaded item.
        If mstrJob > "" And dgvBackups.RowCount > 0 Then
            Me.Cursor = Cursors.WaitCursor
            ' A failed run has already shown its error in JobFailed, so only success shows a
            ' message here.
            If DoJob() Then
                Me.Cursor = Cursors.Arrow
                MsgBox("Done!", MsgBoxStyle.Exclamation)
            End If
            Me.Cursor = Cursors.Arrow
        End If
    End Sub

    Private Sub btnDeleteJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteJob.Click
        Dim XmlJobsFile As Xml = New Xml

        If mstrJob > "" Then
            If MsgBox("Are you sure you want to delete Job " & mstrJob & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                XmlJobsFile.Name = gstrAppPath & "\BackupJobs.xml"
                Using XmlJobsFile.Buffer()
                    XmlJobsFile.RemoveSection(mstrJob)
                End Using

                ' The scheduled task is deleted only when txtJob shows a task description, meaning
                ' LoadJobs found one for this job.
                If txtJob.Text <> "" Then
                    If txtJob.Text <> "No Scheduled Task defined" Then
                        Try
                            'User task service to Delete any existing task for this job name
                            Using ts As New Microsoft.Win32.TaskScheduler.TaskService
                                ts.RootFolder.DeleteTask(mstrJob, True)
                            End Using
                        Catch ex As Exception
                            MsgBox("Error removing Scheduled Task: " & ex.Message)
                        End Try
                    End If
                End If

                txtJob.Text = ""
                LoadJobList()
            End If
        End If
    End Sub

    Private Sub btnAddSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSchedule.Click
        frmTask.mstrMode = "New"
        frmTask.mstrJob = mstrJob
        frmTask.ShowDialog(Me)
        frmTask.Dispose()
        LoadJobs()
    End Sub

    Private Sub btnDeleteSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteSchedule.Click
        If mstrJob = "" Then Exit Sub
        If txtJob.Text <> "" Then
            If txtJob.Text <> "No Scheduled Task defined" Then
                ' Any answer other than No goes ahead with the delete; No leaves the task and the
                ' text unchanged.
                If MsgBox("Are you sure you want to Delete this Scheduled Task?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.No Then
                    Try
                        'User task service to Delete any existing task for this job name
                        Using ts As New Microsoft.Win32.TaskScheduler.TaskService
                            ts.RootFolder.DeleteTask(mstrJob, True)
                        End Using
                    Catch ex As Exception
                        MsgBox("Error removing Scheduled Task: " & ex.Message)
                    End Try
                Else
                    Exit Sub
                End If
            End If
        End If
        ' The text is set before LoadJobs runs, and LoadJobs then resets the schedule buttons from
        ' the task service.
        txtJob.Text = "No Scheduled Task defined"
        LoadJobs()
    End Sub

    Private Sub btnEditSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditSchedule.Click
        frmTask.mstrMode = "Edit"
        frmTask.mstrJob = mstrJob
        frmTask.ShowDialog(Me)
        frmTask.Dispose()
        LoadJobs()
    End Sub

    Private Sub frmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim intSpaceAboveButtons As Integer
        Dim intWidthAvailable As Integer
        Dim mypadding As System.Windows.Forms.Padding

        ' At or below the form's MinimumSize height the designer layout is kept unchanged.
        If Me.Height <= Me.MinimumSize.Height Then Exit Sub

        'Calculate a reasonable height for the 2 data list views
        intSpaceAboveButtons = btnRun.Top - listJobs.Top - 20   ' Total amount of space
        listJobs.Height = CInt(intSpaceAboveButtons * 30.434 / 100)   'Set the height of the Jobs List
        dgvBackups.Height = CInt(intSpaceAboveButtons * 69.565 / 100) 'Set the height of the Files in the Job

        dgvBackups.Top = listJobs.Top + listJobs.Height + 10     'set top of the Files list

        ' Left padding on tsName pushes it right by the toolbar width left over after the Exit and
        ' Help buttons and a 120-pixel margin.
        intWidthAvailable = tsMain.Width - (btnExit.Width + btnHelp.Width) - 120
        mypadding.Left = intWidthAvailable
        mypadding.Top = 0
        mypadding.Right = 0
        mypadding.Bottom = 0
        tsName.Padding = mypadding
        tsMain.Refresh()
    End Sub

    Private Sub timerLoad_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerLoad.Tick
        ' The timer fires once and only turns itself off.
        timerLoad.Enabled = False
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        If My.Computer.FileSystem.FileExists(gstrAppPath & "\ZipBackUp.chm") Then
            ' The help file is opened through the shell, so whatever handles .chm files shows it;
            ' if the file is missing, nothing happens.
            System.Diagnostics.Process.Start(gstrAppPath & "\ZipBackUp.chm")
        End If
    End Sub

End Class
