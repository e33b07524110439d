Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports Org.BouncyCastle.Asn1.Sec
Imports Org.BouncyCastle.Crypto.Generators
Imports Org.BouncyCastle.Crypto.Parameters
Imports Org.BouncyCastle.Security
Imports Xunit
Imports ZipBackUp

Public Class StartTests
    ''' <summary>
    ''' The trial end date file, kept under common application data.
    ''' </summary>
    Private ReadOnly ExpFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ZBU", "ZBU.exp")

    <Fact>
    Sub FirstStartGivesThirtyDaysAndContinueOpensTheMainWindow()
        ' Without the file, showing frmAbout counts as a first start.
        File.Delete(ExpFile)
        Try
            Run(Sub()
                    Dim about = Forms.frmAbout
                    about.Show()
                    Assert.Equal("30 evaluation days remaining", about.lblRemaining.Text)
                    Assert.True(about.btnEval.Visible)
                    ' The file holds the encrypted end date 30 days ahead, in yyyy-MM-dd form.
                    Assert.Equal(Format(Now.AddDays(30), "yyyy-MM-dd"), New Simple3Des("DirInfo.GetDirectories").DecryptData(File.ReadAllText(ExpFile)))
                    Click(about, "btnEval_Click")
                    Assert.True(Forms.frmMain.Visible)
                    Assert.False(about.Visible)
                End Sub)
        Finally
            CloseForms()
            File.Delete(ExpFile)
        End Try
    End Sub

    <Fact>
    Sub PastTrialDateExpiresAndTamperedFileIsReported()
        Try
            ' An encrypted date in the past makes the trial expired.
            File.WriteAllText(ExpFile, New Simple3Des("DirInfo.GetDirectories").EncryptData("2020-01-01"))
            Run(Sub()
                    Forms.frmAbout.Show()
                    Assert.False(Forms.frmAbout.btnEval.Visible)
                    Assert.True(Forms.frmAbout.lblExpired.Visible)
                End Sub)
            CloseForms()
            ' Plain text that does not decrypt is reported as corrupt in a message box.
            File.WriteAllText(ExpFile, "2099-01-01")
            Dim texts = Answering(DialogResult.OK, Sub() Forms.frmAbout.Show())
            Assert.Equal({"Error retrieving the Trial end date. The data may be corrupt or modified."}, texts)
        Finally
            CloseForms()
            File.Delete(ExpFile)
        End Try
    End Sub

    <Fact>
    Sub LicenceSignedByAnotherKeyOrExpiredIsRefused()
        ' A freshly generated P-256 key, so the signature cannot check out against the program's
        ' key.
        Dim generator As New ECKeyPairGenerator()
        generator.Init(New ECKeyGenerationParameters(SecObjectIdentifiers.SecP256r1, New SecureRandom()))
        ' The Expiration is already past, so the message must also report expiry.
        Dim licence = <License><Type>Standard</Type><Expiration>Sat, 01 Jan 2022 00:00:00 GMT</Expiration>
                          <Customer><Name>Someone</Name><Email>someone@example.com</Email></Customer></License>
        Dim signer = SignerUtilities.GetSigner("SHA-256withECDSA")
        signer.Init(True, generator.GenerateKeyPair().Private)
        ' The signature covers the unformatted XML as it stood before the Signature element was
        ' added.
        Dim data = Encoding.UTF8.GetBytes(licence.ToString(SaveOptions.DisableFormatting))
        signer.BlockUpdate(data, 0, data.Length)
        licence.Add(<Signature><%= Convert.ToBase64String(signer.GenerateSignature()) %></Signature>)
        Dim licenceFile = Path.Combine(NewFolder(), "other.lic")
        licence.Save(licenceFile)
        Dim before = ZipBackUp.My.Settings.Lic
        Try
            ' Passing the file path as an argument calls LoadLicense directly, without sender and
            ' event arguments.
            Dim texts = Answering(DialogResult.OK, Sub() Click(Forms.frmLicense, "LoadLicense", licenceFile))
            Assert.Contains("signature", texts.Single())
            Assert.Contains("expired", texts.Single())
            ' A refused licence leaves the program in evaluation mode and the stored licence
            ' setting unchanged.
            Assert.False(Forms.frmAbout.mblnLicenced)
            Assert.True(gblnEval)
            Assert.Equal(before, ZipBackUp.My.Settings.Lic)
        Finally
            CloseForms()
        End Try
    End Sub

    <Fact>
    Sub MainWindowRelaysItsListsOnResizeAndExitCloses()
        Try
            Run(Sub()
                    Dim main = Forms.frmMain
                    main.Show()
                    main.Height = 800
                    ' The grid gets 69.565% of the space between the job list and the Run button,
                    ' less 20. For example, a space of 460 gives CInt(320.0) = 320.
                    Dim space = main.btnRun.Top - main.listJobs.Top - 20
                    Assert.Equal(CInt(space * 69.565 / 100), main.dgvBackups.Height)
                    ' The grid sits 10 pixels below the job list.
                    Assert.Equal(main.listJobs.Top + main.listJobs.Height + 10, main.dgvBackups.Top)
                    Click(main, "btnExit_Click")
                    Assert.True(main.IsDisposed)
                End Sub)
        Finally
            CloseForms()
        End Try
    End Sub

    <Fact>
    Sub HelpFileStandsBesideTheExe()
        Dim help = File.ReadAllBytes(Path.Combine(AppPath, "ZipBackUp.chm"))
        ' A compiled help file starts with the ASCII bytes ITSF.
        Assert.Equal("ITSF", Encoding.ASCII.GetString(help, 0, 4))
    End Sub

    <Fact>
    Sub ScheduledRunDoesTheJobAndEnds()
        Dim source = NewFolder(), dest = NewFolder()
        File.WriteAllText(Path.Combine(source, "a.txt"), "scheduled")
        ' SeparateFolder 0 writes the archive straight into dest instead of a dated subfolder.
        WriteJobs(("Nightly", {{"Items", "1"}, {"BackupType", "Folder"}, {"BackupLocation", dest}, {"SeparateFolder", "0"},
                               {"Type1", "File"}, {"FileFolder1", Path.Combine(source, "a.txt")}, {"Name1", "a.txt"}}))
        ' Starts the program under mono with the job name as its argument; it must finish within
        ' 60 seconds.
        Using run = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppPath, "ZipBackUp.exe") & """ Nightly") With {.UseShellExecute = False})
            Assert.True(run.WaitForExit(60000))
        End Using
        Assert.Single(Directory.GetFiles(dest, "a.txt_*.7z"))
    End Sub
End Class
