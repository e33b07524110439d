''' <summary>
''' What the forms share: the exe's folder, the licence state, and the encryption of the FTP and
''' SFTP passwords that BackupJobs.xml stores.
''' </summary>
Module modGlobals
    Public gstrAppPath As String
    Public gblnEval As Boolean = True
    Public gstrLicenceName As String = ""
    Public gstrLicenceEmail As String = ""

    Private Const PasswordKey As String = "ZipBackUp.BackupJobs"

    Public Function Encrypt(ByVal strText As String) As String
        Return New Simple3Des(PasswordKey).EncryptData(strText)
    End Function

    Public Function Decrypt(ByVal strText As String) As String
        Return New Simple3Des(PasswordKey).DecryptData(strText)
    End Function
End Module
