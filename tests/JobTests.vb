Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32.TaskScheduler
Imports Xunit
Imports ZipBackUp

Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new JobTests instance for each test and disposes it afterwards, so CloseForms
    ''' runs after every test, whether it passed or failed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseForms()
    End Sub

    <Fact>
    Sub JobListShowsNameAndLocationAndSelectingFillsTheGrid()
        ' Items is the count of the numbered TypeN, FileFolderN and NameN entries. Web is an SFTP
        ' job with no BackupLocation, so its list line is expected to show its SFTPHost after the
        ' colon.
        WriteJobs(("Docs", {{"Items", "2"}, {"BackupType", "Folder"}, {"BackupLocation", "/backups"},
                            {"Type1", "Folder"}, {"FileFolder1", "/home/docs/"}, {"Name1", "home_docs"},
                            {"Type2", "File"}, {"FileFolder2", "/home/a.txt"}, {"Name2", "a.txt"}}),
                  ("Web", {{"Items", "0"}, {"BackupType", "SFTP"}, {"SFTPHost", "sftp.example"}}))
        Run(Sub()
                Dim main = Forms.frmMain
                main.Show()
                Assert.Equal({"Docs: /backups", "Web: sftp.example"}, main.listJobs.Items.Cast(Of String))
                ' Selecting Docs loads its two items; Rows(1) holds item 2, so its ItemName cell
                ' is Name2.
                main.listJobs.SelectedIndex = 0
                Assert.Equal(2, main.dgvBackups.RowCount)
                Assert.Equal("a.txt", main.dgvBackups.Rows(1).Cells("ItemName").Value)
                ' No task named Docs is registered in the scheduler store, so the job shows no
                ' schedule.
                Assert.Equal("No Scheduled Task defined", main.txtJob.Text)
            End Sub)
    End Sub

    <Fact>
    Sub AddJobWritesLocationAndItemsPickedInTheTree()
        Dim source = NewFolder(), dest = NewFolder()
        Dim folder = Path.Combine(source, "My Docs"), picked = Path.Combine(source, "report 1.txt")
        Directory.CreateDirectory(folder)
        File.WriteAllText(picked, "x")
        ' Deleting the jobs file first means the file read afterwards holds only what this save
        ' wrote.
        File.Delete(JobsFile)
        Run(Sub()
                Dim job = Forms.frmJob
                job.mstrMode = "Add"
                job.Show()
                job.txtJobName.Text = "Added"
                ' Sets the private field strFolderLocation to dest, which the save is expected to
                ' write as BackupLocation.
                SetField(job, "strFolderLocation", dest)
                job.radFolder.Checked = True
                For Each item In {(folder, "Folder"), (picked, ".txt")}
                    ' Tag carries the full path and ImageKey the kind, "Folder" for a folder and
                    ' the extension for a file; the expected Type1 Folder and Type2 File come from
                    ' these.
                    Dim node As New TreeNode(Path.GetFileName(item.Item1)) With {.Tag = item.Item1, .ImageKey = item.Item2}
                    job.TV_Explorer.Nodes.Add(node)
                    job.TV_Explorer.SelectedNode = node
                    Click(job, "btnAdd_Click")
                Next
                job.chkFolders.Checked = True
                Click(job, "btnSaveExit_Click")
            End Sub)
        Dim saved = ReadJob("Added")
        ' SeparateFolder is "1" because chkFolders was checked before saving.
        Assert.Equal({"2", "Folder", dest, "1"}, {saved("Items"), saved("BackupType"), saved("BackupLocation"), saved("SeparateFolder")})
        ' A folder gains a trailing "/", and its name is the path without its leading "/" with "/"
        ' and spaces turned to "_", so source "/tmp/s1" gives "tmp_s1_My_Docs". A file keeps its
        ' path, and "report 1.txt" becomes "report_1.txt".
        Assert.Equal({"Folder", folder & "/", source.Substring(1).Replace("/", "_") & "_My_Docs"}, {saved("Type1"), saved("FileFolder1"), saved("Name1")})
        Assert.Equal({"File", picked, "report_1.txt"}, {saved("Type2"), saved("FileFolder2"), saved("Name2")})
    End Sub

    <Fact>
    Sub DesktopNodeListsTheDesktopAndItsItemsCanBeAdded()
        Dim desktop = Path.Combine(NewFolder(), "Desktop")
        Directory.CreateDirectory(Path.Combine(desktop, "Projects"))
        File.WriteAllText(Path.Combine(desktop, "notes.txt"), "x")
        ' The test expects the tree's first node, Desktop, to list the folder named by
        ' XDG_DESKTOP_DIR.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", desktop)
        Run(Sub()
                Dim job = Forms.frmJob
                job.mstrMode = "Add"
                job.Show()
                Dim node = job.TV_Explorer.Nodes(0)
                node.Expand()
                Assert.Equal({"Desktop", "Projects", "notes.txt"}, {node.Text}.Concat(node.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text)))
                ' Projects is expected before notes.txt, so Nodes(1) is the file.
                job.TV_Explorer.SelectedNode = node.Nodes(1)
                Click(job, "btnAdd_Click")
                ' The Desktop root and the drive root "/" are folders too.
                For Each root In {node, job.TV_Explorer.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "/")}
                    job.TV_Explorer.SelectedNode = root
                    Click(job, "btnAdd_Click")
                Next
                ' Each row's three cells are type, path and name. The file keeps its path and
                ' name; Desktop "/tmp/a/Desktop" gives "/tmp/a/Desktop/" and "tmp_a_Desktop"; the
                ' root "/" keeps "/" and, with nothing after its leading "/", gets an empty name.
                Assert.Equal({"File", Path.Combine(desktop, "notes.txt"), "notes.txt", "Folder", desktop & "/", desktop.Substring(1).Replace("/", "_"), "Folder", "/", ""},
                             job.dgvBackups.Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value.ToString())))
            End Sub)
    End Sub

    <Fact>
    Sub SaveRefusesEmptyNameOrLocationAndCancelWritesNothing()
        File.Delete(JobsFile)
        Run(Sub()
                Forms.frmJob.mstrMode = "Add"
                Forms.frmJob.Show()
            End Sub)
        ' The name is checked before the location, so a press with both empty shows only the name
        ' message.
        Assert.Equal({"Please enter a Job Name"}, Answering(DialogResult.OK, Sub() Click(Forms.frmJob, "btnSaveExit_Click")))
        Run(Sub() Forms.frmJob.txtJobName.Text = "Nowhere")
        Assert.Equal({"Please add a Backup location"}, Answering(DialogResult.OK, Sub() Click(Forms.frmJob, "btnSaveExit_Click")))
        ' Cancel is answered Yes; since the jobs file was deleted first, its absence shows that
        ' neither the refused saves nor the cancel wrote anything.
        Answering(DialogResult.Yes, Sub() Click(Forms.frmJob, "btnCancel_Click"))
        Assert.False(File.Exists(JobsFile))
    End Sub

    <Fact>
    Sub EditJobRewritesTheSectionWithoutStaleItems()
        WriteJobs(("Edited", {{"Items", "2"}, {"BackupType", "Folder"}, {"BackupLocation", "/backups"}, {"SeparateFolder", "1"},
                              {"Type1", "File"}, {"FileFolder1", "/home/a.txt"}, {"Name1", "a.txt"},
                              {"Type2", "File"}, {"FileFolder2", "/home/b.txt"}, {"Name2", "b.txt"}}))
        Run(Sub()
                Dim job = Forms.frmJob
                job.mstrMode = "Edit"
                job.mstrJob = "Edited"
                job.Show()
                Assert.Equal({"Edited", "/backups"}, {job.txtJobName.Text, job.txtLocation.Text})
                ' SeparateFolder "1" is expected to check chkFolders.
                Assert.True(job.radFolder.Checked And job.chkFolders.Checked)
                Assert.Equal(2, job.dgvBackups.RowCount)
                ' Makes row 2 (b.txt) current so that btnRemove removes it.
                job.dgvBackups.CurrentCell = job.dgvBackups.Rows(1).Cells(0)
                Click(job, "btnRemove_Click")
                Click(job, "btnSaveExit_Click")
            End Sub)
        Dim saved = ReadJob("Edited")
        Assert.Equal({"1", "a.txt", "/backups"}, {saved("Items"), saved("Name1"), saved("BackupLocation")})
        ' Items drops to 1 and item 2's entries must be gone, so the save has to rewrite the whole
        ' section rather than only set the new values.
        Assert.False(saved.ContainsKey("Type2") Or saved.ContainsKey("FileFolder2") Or saved.ContainsKey("Name2"))
    End Sub

    <Fact>
    Sub DeleteJobAsksThenRemovesItsSectionAndSchedule()
        WriteJobs(("Doomed", {{"Items", "0"}, {"BackupType", "Folder"}, {"BackupLocation", "/backups"}}),
                  ("Kept", {{"Items", "0"}, {"BackupType", "Folder"}, {"BackupLocation", "/kept"}}))
        ' Registers a Doomed task through the TaskScheduler classes, so the test can check that
        ' deleting the job also removes its schedule.
        Using ts As New TaskService()
            Dim definition = ts.NewTask()
            definition.Triggers.Add(New DailyTrigger With {.StartBoundary = Today.AddHours(3)})
            definition.Actions.Add(New ExecAction("ZipBackUp.exe", "Doomed"))
            ts.RootFolder.RegisterTaskDefinition("Doomed", definition)
        End Using
        Run(Sub()
                Forms.frmMain.Show()
                Forms.frmMain.listJobs.SelectedIndex = 0
            End Sub)
        Dim texts = Answering(DialogResult.Yes, Sub() Click(Forms.frmMain, "btnDeleteJob_Click"))
        Assert.Equal({"Are you sure you want to delete Job Doomed?"}, texts)
        Assert.Null(ReadJob("Doomed"))
        Assert.Equal({"Kept: /kept"}, Forms.frmMain.listJobs.Items.Cast(Of String))
        Using ts As New TaskService()
            Assert.Null(ts.GetTask("Doomed"))
        End Using
    End Sub

    <Fact>
    Sub SftpSettingsLoadDecryptedAndSaveNeedsTheFingerprint()
        WriteJobs(("Remote", {{"Items", "0"}, {"BackupType", "SFTP"}, {"SFTPHost", "sftp.example"}, {"SFTPUser", "me"},
                              {"SFTPPassword", Encrypt("secret")}, {"SFTPPath", "/up"}, {"SFTPFingerprint", "ssh-ed25519 255 abc"}}))
        Dim settings = Forms.frmFTP
        Run(Sub()
                Forms.frmJob.mstrMode = "Add"
                Forms.frmJob.Show()
                settings.Text = "SFTP"
                settings.strJobName = "Remote"
                settings.Show()
                Assert.Equal({"sftp.example", "me", "secret", "/up"}, {settings.txtHost.Text, settings.txtUser.Text, settings.txtPassword.Text, settings.txtPath.Text})
                Click(settings, "btnPW_Click")
                ' btnPW reveals the password: PasswordChar 0 means no masking, and the button then
                ' offers Hide.
                Assert.Equal({ChrW(0), "Hide"}, {settings.txtPassword.PasswordChar, settings.btnPW.Text})
                settings.txtFingerprint.Text = ""
            End Sub)
        ' An empty fingerprint is refused like any other empty field except Remote Path.
        Assert.Equal({"All entries (apart from Remote Path) must be completed"}, Answering(DialogResult.OK, Sub() Click(settings, "btnSave_Click")))
        Run(Sub() settings.txtFingerprint.Text = "ssh-ed25519 255 xyz")
        Answering(DialogResult.Yes, Sub() Click(settings, "btnSave_Click"))
        Dim job = Forms.frmJob
        ' After the Yes answer the settings are copied to frmJob, with the plain password, and the
        ' host becomes the location text.
        Assert.Equal({"SFTP", "sftp.example", "secret", "ssh-ed25519 255 xyz", "sftp.example"}, {job.strBackupType, job.strSFTPHost, job.strSFTPPassword, job.strSFTPFingerprint, job.txtLocation.Text})
        Assert.True(job.radSFTP.Checked)
    End Sub

    <Fact>
    Sub ProgramToStopIsStoppedStartedAndCopiedToTheJob()
        Dim marker As String = Nothing
        ' StartHoldOpen sets marker; the file at that path is what the test waits for after
        ' cbStartProg.
        Dim holdOpen = StartHoldOpen(marker)
        Dim finder = Forms.frmProgStop
        Run(Sub()
                Forms.frmJob.mstrMode = "Add"
                Forms.frmJob.Show()
                finder.Show()
                finder.txtProg.Text = "hold.exe"
            End Sub)
        ' A part of the name matches nothing; the whole name matches in any case.
        Assert.Empty(Answering(DialogResult.OK, Sub() Click(finder, "btnCloseProg_Click")))
        ' No message and a still-running process show that the partial name closed nothing.
        Assert.False(holdOpen.HasExited)
        Run(Sub() finder.txtProg.Text = "HoldOpen.exe")
        Assert.Equal({"Closed!"}, Answering(DialogResult.OK, Sub() Click(finder, "btnCloseProg_Click")))
        Assert.True(holdOpen.WaitForExit(5000))
        Run(Sub()
                finder.txtProg.Text = "holdopen.exe"
                Click(finder, "cbStartProg_Click")
            End Sub)
        ' The first process has exited, so the restart can be seen only through the marker file
        ' appearing within 5 seconds.
        Assert.True(SpinWait.SpinUntil(Function() File.Exists(marker), 5000))
        Run(Sub() Click(finder, "BtnExitCopy_Click"))
        ' BtnExitCopy is expected to copy the program name typed in the finder to frmJob's
        ' txtStopProg.
        Assert.Equal("holdopen.exe", Forms.frmJob.txtStopProg.Text)
    End Sub
End Class
