Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit
Imports ZipBackUp

''' <summary>
''' Each test gets a fresh instance, so Source is a new temporary folder per test. Dispose closes
''' every form left open, so the next test's default form instances start over.
''' </summary>
Public Class RunTests
    Implements IDisposable

    Private ReadOnly Source As String = NewFolder()

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseForms()
    End Sub

    ''' <summary>The job's entries with a folder item (docs/a.txt) and a file item (b.txt).</summary>
    Private Function WithItems(ParamArray settings As String()) As String(,)
        Directory.CreateDirectory(Path.Combine(Source, "docs"))
        File.WriteAllText(Path.Combine(Source, "docs", "a.txt"), "a")
        File.WriteAllText(Path.Combine(Source, "b.txt"), "b")
        Dim entries As New List(Of String) From {"Items", "2", "SeparateFolder", "1", "Type1", "Folder", "FileFolder1", Path.Combine(Source, "docs") & "/",
            "Name1", "docs", "Type2", "File", "FileFolder2", Path.Combine(Source, "b.txt"), "Name2", "b.txt"}
        entries.AddRange(settings)
        ' Consecutive strings are paired into rows, so settings must come as name/value pairs. The
        ' 16 base strings plus 6 settings give 22 entries and 11 rows, and entry i = 5 lands in
        ' row 2, column 1.
        Dim table(entries.Count \ 2 - 1, 1) As String
        For i = 0 To entries.Count - 1
            table(i \ 2, i Mod 2) = entries(i)
        Next
        Return table
    End Function

    ''' <summary>Selects the only job and clicks Run Now; returns the messages shown.</summary>
    Private Function RunNow() As List(Of String)
        ' Answering OK closes each message box so btnRun_Click can return. Selecting index 0
        ' relies on WriteJobs having written a single job.
        Return Answering(DialogResult.OK, Sub()
                                              Forms.frmMain.Show()
                                              Forms.frmMain.listJobs.SelectedIndex = 0
                                              Click(Forms.frmMain, "btnRun_Click")
                                          End Sub)
    End Function

    ''' <summary>The dated run folder's archives, checked by name and by what 7z lists in them.</summary>
    Private Sub AssertArchives(runFolder As String)
        ' Sorting by path puts b.txt's archive before docs'. Each name carries an eight-digit and
        ' a four-digit stamp group after the item name.
        Dim archives = Directory.GetFiles(runFolder).OrderBy(Function(f) f).ToArray()
        Assert.Equal(2, archives.Length)
        Assert.Matches("^b\.txt_\d{8}_\d{4}\.7z$", Path.GetFileName(archives(0)))
        Assert.Matches("^docs_\d{8}_\d{4}\.7z$", Path.GetFileName(archives(1)))
        ' Lists the docs archive with the 7z command, which must be on PATH, to show the folder's
        ' file a.txt was packed inside it.
        Dim list = Process.Start(New ProcessStartInfo("7z", "l """ & archives(1) & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Assert.Contains("a.txt", list.StandardOutput.ReadToEnd())
    End Sub

    <Fact>
    Sub RunNowToAFolderStopsTheProgramArchivesEachItemAndStartsItAgain()
        Dim dest = NewFolder(), marker As String = Nothing
        ' Another program whose name holds the one to stop, started first, is left running.
        Dim unrelated = StartWaiting("myholdopen.exe")
        ' StartHoldOpen puts marker-writing scripts first on PATH, so a restart of holdopen.exe by
        ' name leaves the marker file.
        Dim holdOpen = StartHoldOpen(marker)
        WriteJobs(("Local", WithItems("BackupType", "Folder", "BackupLocation", dest, "StopJob", "holdopen.exe")))
        Assert.Equal({"Done!"}, RunNow())
        Assert.True(holdOpen.HasExited)
        ' Stopping holdopen.exe must not touch myholdopen.exe, so a name that merely contains the
        ' job's StopJob value is not matched.
        Assert.False(unrelated.HasExited)
        unrelated.Kill()
        ' Waits up to five seconds for the program to start the stopped program again.
        Assert.True(SpinWait.SpinUntil(Function() File.Exists(marker), 5000))
        AssertArchives(Directory.GetDirectories(dest, "Local_*").Single())
        ' 7-Zip's warning on an item that is gone fails the run.
        CloseForms()
        ' A single folder item whose path does not exist.
        WriteJobs(("Local", {{"Items", "1"}, {"BackupType", "Folder"}, {"BackupLocation", dest}, {"Type1", "Folder"}, {"FileFolder1", Path.Combine(Source, "gone") & "/"}, {"Name1", "gone"}}))
        Assert.Equal({"Error: 7-Zip ended with code 1 on " & Path.Combine(Source, "gone") & "/"}, RunNow())
    End Sub

    <Fact>
    Sub RunNowByFtpUploadsToADatedFolderAndRemovesTheStaging()
        ' The FTP server and its credentials come from the environment; its root folder on disk is
        ' checked directly for the upload.
        Dim root = Environment.GetEnvironmentVariable("ZBU_FTP_ROOT")
        ' The password is stored encrypted, as the program reads it. An empty FTPPath uploads to
        ' the server's root.
        WriteJobs(("FtpUp", WithItems("BackupType", "FTP", "FTPHost", "localhost", "FTPUser", Environment.GetEnvironmentVariable("ZBU_FTP_USER"),
                                      "FTPPassword", Encrypt(Environment.GetEnvironmentVariable("ZBU_FTP_PASSWORD")), "FTPPath", "")))
        Assert.Equal({"Done!"}, RunNow())
        AssertArchives(Directory.GetDirectories(root, "FtpUp_*").Single())
        ' The staging folder under the temp path, named after the job, must be removed after the
        ' upload.
        Assert.Empty(Directory.GetDirectories(Path.GetTempPath(), "FtpUp_*"))
    End Sub

    <Fact>
    Sub RunNowBySftpRefusesAWrongHostKeyAndUploadsWithTheRightOne()
        Dim root = Environment.GetEnvironmentVariable("ZBU_SFTP_ROOT"), staging = NewFolder()
        Dim job = Function(fingerprint As String) ("SftpUp", WithItems("BackupType", "SFTP", "SFTPHost", "localhost", "SFTPUser", Environment.GetEnvironmentVariable("ZBU_SFTP_USER"),
            "SFTPPassword", Encrypt(Environment.GetEnvironmentVariable("ZBU_SFTP_PASSWORD")), "SFTPPath", root, "SFTPFingerprint", fingerprint, "SFTPAltTempFolder", staging, "StopJob", "holdopen"))
        ' A refused host key is shown, and the stopped program (named without a dot) starts again.
        Dim marker As String = Nothing
        Dim holdOpen = StartHoldOpen(marker)
        ' A fixed host key fingerprint that the run is expected to refuse.
        WriteJobs(job("ssh-ed25519 255 AAAAC3NzaC1lZDI1NTE5AAAAIOMqqnkVzrm0SdG6UOoqKLsabgH5C9okWi0dh2l9GKJl"))
        Assert.StartsWith("Error: ", RunNow().Single())
        Assert.True(holdOpen.HasExited)
        Assert.True(SpinWait.SpinUntil(Function() File.Exists(marker), 5000))
        ' A refused key uploads nothing.
        Assert.Empty(Directory.GetDirectories(root, "SftpUp_*"))
        CloseForms()
        ' The server's actual fingerprint, taken from the environment.
        WriteJobs(job(Environment.GetEnvironmentVariable("ZBU_SFTP_FINGERPRINT")))
        Assert.Equal({"Done!"}, RunNow())
        AssertArchives(Directory.GetDirectories(root, "SftpUp_*").Single())
        Assert.Empty(Directory.GetDirectories(staging))
    End Sub
End Class
