''' <summary>
''' Lets the user name a program and then close its running process, start it, or copy the name into
''' the job form's stop-program field. Closing searches every running process for that name, asks
''' the first match's main window to close, and ends the process if it is still running after five
''' seconds.
''' </summary>
Public Class frmProgStop

    Private Sub btnCloseProg_Click(sender As System.Object, e As System.EventArgs) Handles btnCloseProg.Click
        Dim Prg As String = txtProg.Text
        ' Everything from the first dot on is dropped, so "notepad.exe" becomes "notepad", which
        ' is how process names appear.
        If InStr(Prg, ".") > 0 Then
            Prg = Strings.Left(Prg, InStr(Prg, ".") - 1)
        End If
        If Prg = "" Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        My.Application.DoEvents()

        Dim ProcessList As Process() = Process.GetProcesses()
        For Each pr As Process In ProcessList

            ' The whole name must match, in any case, and the loop stops after the first process
            ' that accepts the close request.
            If String.Equals(pr.ProcessName, Prg, StringComparison.OrdinalIgnoreCase) Then
                ' If a matching process refuses the close request, "Failed to close" is shown and
                ' the search goes on to the next match.
                If pr.CloseMainWindow Then
                    pr.CloseMainWindow()
                    pr.WaitForExit(5000)
                    If Not pr.HasExited Then
                        pr.Kill()
                    Else
                        pr.Close()
                    End If
                    MessageBox.Show("Closed!")
                    Exit For
                Else
                    MessageBox.Show("Failed to close")
                End If

            End If
        Next

        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub cbStartProg_Click(sender As System.Object, e As System.EventArgs) Handles cbStartProg.Click
        ' The full text is used here, extension included.
        System.Diagnostics.Process.Start(txtProg.Text)
    End Sub

    Private Sub BtnExitCopy_Click(sender As System.Object, e As System.EventArgs) Handles BtnExitCopy.Click
        ' The default instance of frmJob receives the text exactly as typed.
        frmJob.txtStopProg.Text = txtProg.Text
        Me.Close()
    End Sub

    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
End Class
