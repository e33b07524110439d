Imports System.IO

Public Enum IconSizes
    Large32x32
End Enum

''' <summary>
''' Images for frmJob's file tree: a file's associated icon for files, and a plain image for
''' folders, drives, extensions and paths that don't exist, as there is no shell icon here.
''' </summary>
Public Class IconHelper
    Public Shared Function GetIconImage(ByVal FullPath As String, ByVal Size As IconSizes) As Image
        Const pixels As Integer = 32
        If File.Exists(FullPath) Then
            Try
                Using fileIcon As Icon = Icon.ExtractAssociatedIcon(FullPath)
                    If fileIcon IsNot Nothing Then Return New Bitmap(fileIcon.ToBitmap(), pixels, pixels)
                End Using
            Catch ex As Exception
                ' No associated icon: the plain image below.
            End Try
        End If
        Dim plain As New Bitmap(pixels, pixels)
        Using g As Graphics = Graphics.FromImage(plain)
            g.FillRectangle(If(Directory.Exists(FullPath) OrElse Not Path.HasExtension(FullPath), Brushes.Goldenrod, Brushes.White), 4, 6, pixels - 8, pixels - 10)
            g.DrawRectangle(Pens.Gray, 4, 6, pixels - 8, pixels - 10)
        End Using
        Return plain
    End Function
End Class
