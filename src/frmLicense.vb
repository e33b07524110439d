Imports System.IO

Public Class frmLicense

    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click
        If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
            LoadLicense(dlgOpen.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Checks the licence file with frmAbout's rules. A refused file leaves the program in
    ''' evaluation; an accepted one is kept in the Lic setting and licenses the program.
    ''' </summary>
    Private Sub LoadLicense(ByVal strFile As String)
        Dim strLic As String = File.ReadAllText(strFile)
        Dim ULicense As Portable.Licensing.License
        Try
            ULicense = Portable.Licensing.License.Load(strLic)
        Catch ex As Exception
            MsgBox("This is not a license file: " & ex.Message, MsgBoxStyle.Information)
            Exit Sub
        End Try

        Dim strValidate As String = frmAbout.ValidateLicense(ULicense)
        If strValidate > "" Then
            MsgBox(strValidate, MsgBoxStyle.Information)
            Exit Sub
        End If

        My.Settings.Lic = strLic
        My.Settings.Save()
        frmAbout.mblnLicenced = True
        gblnEval = False
        gstrLicenceName = ULicense.Customer.Name
        gstrLicenceEmail = ULicense.Customer.Email
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
