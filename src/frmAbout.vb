Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Imports Portable.Licensing
Imports Portable.Licensing.Validation

''' <summary>
''' Splash and about window that decides between trial and licensed mode when it loads, shows the
''' days left or the licensee, and routes to frmMain. It can also be dragged by its client area.
''' </summary>
Public Class frmAbout
    ''' <summary>
    ''' Key passed to the Signature check in ValidateLicense. A license whose signature does not
    ''' verify against it fails validation.
    ''' </summary>
    Private validationKey As String = "MIIBKjCB4wYHKoZIzj0CATCB1wIBATAsBgcqhkjOPQEBAiEA/////wAAAAEAAAAAAAAAAAAAAAD///////////////8wWwQg/////wAAAAEAAAAAAAAAAAAAAAD///////////////wEIFrGNdiqOpPns+u9VXaYhrxlHQawzFOw9jvOPD4n0mBLAxUAxJ02CIbnBJNqZnjhE50mt4GffpAEIQNrF9Hy4SxCR/i85uVjpEDydwN9gS3rM6D0oTlF2JjClgIhAP////8AAAAA//////////+85vqtpxeehPO5ysL8YyVRAgEBA0IABCfsLZ/XEthda9kIW5Jlr8Q94JEs8pzWH2i4WCz0YY4ayOgDuNGZrYQJX58Yoq7U5SEHcGIqoouGueaUWWyvIzQ="

    Public mblnFromAbout As Boolean = False

    ''' <summary>
    ''' Form heights applied at the end of Load. The taller evaluation height leaves room for
    ''' pnlEval, which is hidden in licensed mode.
    ''' </summary>
    Public mintLicencedHeight As Integer = 214
    Public mintEvalHeight = 406

    ''' <summary>
    ''' Set only during Load. While false, clicking the form or its labels and pressing keys leave
    ''' the window open.
    ''' </summary>
    Public mblnLicenced As Boolean = False
    Public mblnExpired As Boolean = False

    Private ULicense As Portable.Licensing.License
    Private PrivateKey As String
    Private PublicKey As String

    ''' <summary>
    ''' Drag state shared by the MouseDown, MouseMove and MouseUp handlers.
    ''' </summary>
    Private IsFormBeingDragged As Boolean = False
    Private MouseDownX As Integer
    Private MouseDownY As Integer

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        gstrAppPath = My.Application.Info.DirectoryPath
        Dim CommandLineArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Application.CommandLineArgs

        ' A single command-line argument is treated as a scheduled job and handed to frmMain.
        ' Close does not leave this handler, so the license checks below still run.
        If CommandLineArgs.Count = 1 Then
            frmMain.mblnScheduled = True
            frmMain.mstrJob = CommandLineArgs.Item(0)
            frmMain.Show()
            Me.Close()
        End If

        If mblnFromAbout = True Then
            Me.WindowState = Windows.Forms.FormWindowState.Normal
        End If

        Dim intTrialDays As Integer = 0
        lblVersion.Text = "Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor()

        Dim strLic As String = My.Settings.Lic.ToString

        ' The license text comes from application settings. Its Type chooses between the trial
        ' branch and full validation.
        ULicense = Portable.Licensing.License.Load(strLic)

        If ULicense.Type = LicenseType.Trial Then
            Me.WindowState = Windows.Forms.FormWindowState.Normal
            gblnEval = True

            ' The trial end date is kept encrypted in a file under the common application data
            ' folder. The first run creates that file with today plus 30 days, and later runs read
            ' it back.
            Dim filePath As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ZBU", "ZBU.exp")
            If Not My.Computer.FileSystem.FileExists(filePath) Then
                My.Computer.FileSystem.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "/ZBU")
                Dim ExpDate As String = Format(DateAdd(DateInterval.Day, 30, Now()), "yyyy-MM-dd")
                Dim tdes As Simple3Des = New Simple3Des("DirInfo.GetDirectories")
                Dim CipherText As String = tdes.EncryptData(ExpDate)
                System.IO.File.WriteAllText(filePath, CipherText, Encoding.UTF8)
                intTrialDays = 30
                ProgBar.Value = 30
                lblRemaining.Text = intTrialDays & " evaluation days remaining"
            Else

                Dim TrialText As String = My.Computer.FileSystem.ReadAllText(filePath)
                Dim TrialDate As Date

                Try
                    Dim tdes As Simple3Des = New Simple3Des("DirInfo.GetDirectories")
                    TrialText = tdes.DecryptData(TrialText)
                    ' A decrypted text containing "Error" is treated like a
                    ' CryptographicException. Both exit Load before the layout below is applied.
                    If InStr(TrialText, "Error") > 0 Then
                        MsgBox("Error retrieving the Trial end date. The data may be corrupt or modified.")
                        Exit Sub
                    End If
                Catch exceptioncryptogrfic As CryptographicException
                    MsgBox("Error retrieving the Trial end date. The data may be corrupt or modified.")
                    Exit Sub
                End Try
                TrialDate = DateValue(TrialText)

                ' DateValue(Now()) drops the time of day, so the trial counts as expired only once
                ' its end date is earlier than today.
                If TrialDate < DateValue(Now()) Then
                    ProgBar.Value = 0
                    intTrialDays = 0
                    mblnExpired = True
                Else
                    ' DateDiff truncates partial days, so 1 is added. Created in the afternoon of
                    ' day D, the file holds D+30 at midnight: 29.x truncates to 29, plus 1 shows
                    ' 30. On the end date itself, the negative fraction truncates to 0, so "1
                    ' evaluation day remaining" is shown.
                    intTrialDays = DateDiff(DateInterval.Day, Now(), TrialDate) + 1
                    If intTrialDays = 1 Then
                        lblRemaining.Text = "1 evaluation day remaining"
                    Else
                        lblRemaining.Text = intTrialDays & " evaluation days remaining"
                    End If
                    ProgBar.Value = intTrialDays

                    If intTrialDays = 0 Then
                        mblnExpired = True
                    End If

                End If

            End If


        Else

            ' ValidateLicense returns an empty string for a valid license. Any other text lists
            ' the failures.
            Dim strValidate As String = ValidateLicense(ULicense).ToString

            ' Any non-empty message makes a non-trial license fall back to the expired evaluation
            ' layout.
            If strValidate > "" Then
                Me.WindowState = Windows.Forms.FormWindowState.Normal
                strValidate = strValidate & vbCrLf & vbCrLf & "Please reload your license file."
                MsgBox(strValidate, MsgBoxStyle.Information)
                mblnLicenced = False
                mblnExpired = True
                ProgBar.Value = 0
                intTrialDays = 0
                gblnEval = True
            Else
                gblnEval = False
                mblnLicenced = True
            End If

        End If

        ' Both trial licenses and failed full licenses arrive here with gblnEval set. An expired
        ' state hides btnEval so the user cannot continue into frmMain.
        If gblnEval = True Then
            If mblnFromAbout = False Then
                Me.ShowInTaskbar = True
            End If

            Me.Height = mintEvalHeight
            pnlEval.Visible = True
            If mblnExpired Then
                btnEval.Visible = False
                lblExpired.Visible = True
            Else
                btnEval.Visible = True
                lblExpired.Visible = False
            End If
            gstrLicenceName = "Evaluation"
        Else
            Me.Height = mintLicencedHeight
            pnlEval.Visible = False
            gstrLicenceName = ULicense.Customer.Name
            gstrLicenceEmail = ULicense.Customer.Email
            ' Ampersands are doubled so the label shows them literally instead of reading them as
            ' mnemonic markers.
            lblLicense.Text = "Licensed to: " & Replace(gstrLicenceName, "&", "&&")

        End If

        ' mblnFromAbout must be set before the form loads. The button texts set here are compared
        ' by the click handlers below.
        If mblnFromAbout = True Then
            btnExit.Text = "Close"
            linkJaldelio.Visible = True
            btnEval.Text = "Return to ZipBackUp"
        Else
            ' At startup frmMain appears automatically only for a valid license. Evaluation users
            ' reach it through btnEval.
            If mblnLicenced = True Then
                frmMain.Show()
            End If
        End If

    End Sub

    Private Sub frmAbout_Click(sender As Object, e As EventArgs) Handles Me.Click
        If mblnLicenced = True Then
            Me.Close()
        End If
    End Sub

    Private Sub frmAbout_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If mblnLicenced = True Then
            Me.Close()
        End If
    End Sub

    Private Sub btnEval_Click(sender As Object, e As EventArgs) Handles btnEval.Click
        ' Compares against the text set in Load to tell the about view from the startup view.
        If btnEval.Text = "Return to ZipBackUp" Then
            Me.Close()
        Else
            Me.Hide()
            frmMain.Show()
        End If
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' "Close" appears only in the about view. At startup this button ends the whole
        ' application.
        If btnExit.Text = "Close" Then
            Me.Close()
        Else
            Application.Exit()
        End If

    End Sub

    Private Sub btnLicense_Click(sender As Object, e As EventArgs) Handles btnLicense.Click
        ' mblnLicenced is read after the modal dialog closes, and only a true value moves on.
        ' Disposing the default instance makes the next use build a fresh dialog.
        frmLicense.ShowDialog(Me)
        frmLicense.Dispose()
        If mblnLicenced Then
            If mblnFromAbout = False Then
                frmMain.Show()
            Else
                ' From the about view, the main window title is refreshed with the new licensee
                ' name before this form closes.
                frmMain.Text = "ZipBackUp - " & gstrLicenceName
                Me.Close()
            End If
        End If

    End Sub

    Private Sub btnPurchase_Click(sender As Object, e As EventArgs) Handles btnPurchase.Click
        System.Diagnostics.Process.Start("http://www.jaldelio.com")
    End Sub

    Private Sub lblClick_Click(sender As Object, e As EventArgs) Handles lblClick.Click
        Me.Close()
    End Sub

    Private Sub lblExpired_Click(sender As Object, e As EventArgs) Handles lblExpired.Click
        If mblnLicenced Then
            Me.Close()
        End If
    End Sub

    Private Sub lblLicense_Click(sender As Object, e As EventArgs) Handles lblLicense.Click
        If mblnLicenced Then
            Me.Close()
        End If
    End Sub

    Private Sub lblRemaining_Click(sender As Object, e As EventArgs) Handles lblRemaining.Click
        If mblnLicenced Then
            Me.Close()
        End If
    End Sub

    Private Sub lblVersion_Click(sender As Object, e As EventArgs) Handles lblVersion.Click
        If mblnLicenced Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs the expiration and signature checks together. AssertValidLicense yields the failures,
    ''' or nothing when none apply. Each failure becomes one line: a signature failure gets a fixed
    ''' explanation, and the rest get their own message and resolution text.
    ''' </summary>
    Friend Function ValidateLicense(license As Portable.Licensing.License) As String

        Dim strError As String = ""
        Dim failures = license.Validate().ExpirationDate().And().Signature(validationKey).AssertValidLicense()

        If Not IsNothing(failures) Then
            strError = ""
            For Each failure In failures
                ' The failure type is matched by its full type name as a string.
                If failure.GetType.ToString = "Portable.Licensing.Validation.InvalidSignatureValidationFailure" Then
                    strError = strError & "The license signature and data does not match. This usually happens when a license file is corrupted or has been altered." & vbCrLf
                Else
                    strError = strError & failure.Message & " " & failure.HowToResolve & vbCrLf
                End If

            Next
        End If
        Return strError

    End Function

    ''' <summary>
    ''' Remembers where inside the form the left button went down. MouseMove uses this as the anchor
    ''' point.
    ''' </summary>
    Private Sub frmAbout_MouseDown(sender As Object, e As Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            IsFormBeingDragged = True
            MouseDownX = e.X
            MouseDownY = e.Y
        End If
    End Sub

    Private Sub frmAbout_MouseUp(sender As Object, e As Windows.Forms.MouseEventArgs) Handles Me.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Left Then
            IsFormBeingDragged = False
        End If

    End Sub

    Private Sub frmAbout_MouseMove(sender As Object, e As Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If IsFormBeingDragged Then
            Dim temp As Point
            temp = Location
            ' e.X and e.Y are relative to the form, which moves with the cursor, so the difference
            ' from the grab point is the amount to shift.
            temp.X += (e.X - MouseDownX)
            temp.Y += (e.Y - MouseDownY)
            Location = temp
        End If
    End Sub

    Private Sub picHelp_Click(sender As Object, e As EventArgs) Handles picHelp.Click
        ' Opens the help file through its file association, and only when it exists in the
        ' application folder.
        If My.Computer.FileSystem.FileExists(gstrAppPath & "\ZipBackUp.chm") Then
            System.Diagnostics.Process.Start(gstrAppPath & "\ZipBackUp.chm")
        End If
    End Sub
End Class
