' A small working replacement for the WinSCP .NET assembly, written for this project. It opens one FTP
' (through FluentFTP) or SFTP (through SSH.NET) session on the default port 21 or 22, checks the SFTP host
' key against SshHostKeyFingerprint, creates a remote directory and uploads the files of a local folder
' that match a mask. It does not do FTPS, SCP, WebDAV, S3, other ports, downloads, synchronisation,
' listings, events, logging or text-mode transfers (every transfer is binary).
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports FluentFTP
Imports Renci.SshNet
Imports Renci.SshNet.Common

Namespace WinSCP

    Public Enum Protocol
        Sftp
        Ftp
    End Enum

    Public Enum TransferMode
        Binary
    End Enum

    Public Class SessionOptions
        Public Property Protocol As Protocol
        Public Property HostName As String
        Public Property UserName As String
        Public Property Password As String
        ' As WinSCP shows it: "ssh-ed25519 255 <base64 SHA-256>" or "ssh-rsa 2048 xx:xx:... (MD5)".
        Public Property SshHostKeyFingerprint As String
    End Class

    Public Class TransferOptions
        Public Property TransferMode As TransferMode
    End Class

    Public Class OperationResultBase
        Friend ReadOnly Failures As New List(Of Exception)

        ' Throws the first failure of the operation, if any.
        Public Sub Check()
            If Failures.Count > 0 Then Throw New IOException(Failures(0).Message, Failures(0))
        End Sub
    End Class

    Public Class TransferOperationResult
        Inherits OperationResultBase
    End Class

    Public Class Session
        Implements IDisposable

        Private ftpClient As FtpClient
        Private sftpClient As SftpClient

        ' Connects and logs in; throws on a wrong password or, for SFTP, on a host key that does not match.
        Public Sub Open(sessionOptions As SessionOptions)
            ' "localhost" may resolve to ::1 first while the servers listen on 127.0.0.1: IPv4 is preferred.
            Dim addresses = Dns.GetHostAddresses(sessionOptions.HostName)
            Dim address = If(addresses.FirstOrDefault(Function(candidate) candidate.AddressFamily = AddressFamily.InterNetwork), addresses(0)).ToString()
            If sessionOptions.Protocol = Protocol.Ftp Then
                ftpClient = New FtpClient(address, sessionOptions.UserName, sessionOptions.Password)
                ftpClient.Connect()
            Else
                sftpClient = New SftpClient(address, sessionOptions.UserName, sessionOptions.Password)
                AddHandler sftpClient.HostKeyReceived, Sub(sender, hostKey) hostKey.CanTrust = FingerprintMatches(sessionOptions.SshHostKeyFingerprint, hostKey)
                sftpClient.Connect()
            End If
        End Sub

        Private Shared Function FingerprintMatches(expected As String, hostKey As HostKeyEventArgs) As Boolean
            If String.IsNullOrWhiteSpace(expected) Then Return False
            Dim parts = expected.Trim().Split(" "c)
            ' The key blob starts with the key type name after its 4-byte big-endian length (always < 256).
            Dim keyType = Text.Encoding.ASCII.GetString(hostKey.HostKey, 4, hostKey.HostKey(3))
            If parts.Length > 1 AndAlso parts(0) <> keyType Then Return False
            Dim fingerprint = parts(parts.Length - 1)
            If fingerprint.Contains(":") Then Return String.Equals(fingerprint, hostKey.FingerPrintMD5, StringComparison.OrdinalIgnoreCase)
            Return fingerprint.TrimEnd("="c) = hostKey.FingerPrintSHA256.TrimEnd("="c)
        End Function

        ' A path without a leading "/" is relative to the login directory.
        Public Sub CreateDirectory(path As String)
            If ftpClient IsNot Nothing Then
                ftpClient.CreateDirectory(path)
            Else
                sftpClient.CreateDirectory(path.TrimEnd("/"c))
            End If
        End Sub

        ' localPath is a local folder, then "\" or "/", then a file mask such as "*"; remotePath ends in "/".
        Public Function PutFiles(localPath As String, remotePath As String, remove As Boolean, options As TransferOptions) As TransferOperationResult
            Dim result As New TransferOperationResult()
            Dim separatorIndex = localPath.LastIndexOfAny({"\"c, "/"c})
            For Each localFile In Directory.GetFiles(localPath.Substring(0, separatorIndex), localPath.Substring(separatorIndex + 1))
                Try
                    Dim remoteFile = remotePath & Path.GetFileName(localFile)
                    If ftpClient IsNot Nothing Then
                        If ftpClient.UploadFile(localFile, remoteFile, FtpRemoteExists.Overwrite) <> FtpStatus.Success Then Throw New IOException("Upload of " & localFile & " failed.")
                    Else
                        Using stream = File.OpenRead(localFile)
                            sftpClient.UploadFile(stream, remoteFile)
                        End Using
                    End If
                    If remove Then File.Delete(localFile)
                Catch ex As Exception
                    result.Failures.Add(ex)
                End Try
            Next
            Return result
        End Function

        Public Sub Close()
            If ftpClient IsNot Nothing Then ftpClient.Dispose()
            If sftpClient IsNot Nothing Then sftpClient.Dispose()
            ftpClient = Nothing
            sftpClient = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

End Namespace
