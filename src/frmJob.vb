' Edits one backup job held in BackupJobs.xml under a section named after the job: the files and
' folders to back up, one destination (local folder, FTP or SFTP), a separate-folders flag and a
' stop-program entry. Callers set mstrMode and mstrJob before showing the form, and Load then
' fills the form-level fields and the dtFolderFiles table that the grid is bound to. A tree of
' special folders and drives, filled as nodes are opened, lets the user pick a path into
' txtFileFolder. btnAdd turns that path into a table row, and btnSaveExit rewrites the whole
' section from the fields and the table. The three destination radio handlers keep strBackupType
' in step with whichever destination has complete details.
Imports System.IO
Imports System.Text
Public Class frmJob
    ''' <summary>
    ''' Load handles only "Edit", which reads the stored job, and "Add", which starts with an empty
    ''' item list.
    ''' </summary>
    Public mstrMode As String
    Public mstrJob As String
    Dim strStopJob As String
    ''' <summary>
    ''' Holds one row per backup item with string columns ItemType ("Folder" or "File"),
    ''' ItemLocation (the full path) and ItemName. It is created in Load, bound to dgvBackups and
    ''' disposed in FormClosing. Every add or delete is followed by AcceptChanges, so no row stays
    ''' in the Added or Deleted state.
    ''' </summary>
    Dim dtFolderFiles As DataTable
    'Ftp Details
    Public strFTPHost As String
    Public strFTPUser As String
    ''' <summary>
    ''' The Encrypt output as stored in the XML; strFTPPassword holds the plain text that the FTP
    ''' radio check and Save use, and Save derives this value again from it.
    ''' </summary>
    Public strFTPencrPassword As String
    Public strFTPPassword As String
    Public strFTPPath As String
    'Sftp Details
    Public strSFTPHost As String
    Public strSFTPUser As String
    Public strFTPAltTempFolder As String
    Public strSFTPencrPassword As String
    Public strSFTPPassword As String
    Public strSFTPPath As String
    Public strSFTPFingerprint As String
    Public strSFTPAltTempFolder As String

    ''' <summary>
    ''' Holds "Folder", "FTP", "SFTP" or nothing, and is written as BackupType on save. Within this
    ''' form it is set only by Load, btnFind and the three radio handlers.
    ''' </summary>
    Public strBackupType As String
    Dim strLocation As String
    ''' <summary>
    ''' The local folder destination, set by Load and btnFind. radFolder refuses selection while it
    ''' is empty, and Save writes BackupLocation only when it is non-empty.
    ''' </summary>
    Dim strFolderLocation As String


    Private Sub frmJob_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Not dtFolderFiles Is Nothing Then
            dtFolderFiles.Dispose()
        End If
    End Sub

    Private Sub frmJob_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim intNumItems As Integer
        Dim strValue As String
        ' The table is rebuilt on each Load and the grid's own columns are cleared first, so once
        ' DataSource is set the grid's columns come only from these three table columns.
        dtFolderFiles = New DataTable
        dtFolderFiles.Columns.Add("ItemType", System.Type.GetType("System.String"))
        dtFolderFiles.Columns.Add("ItemLocation", System.Type.GetType("System.String"))
        dtFolderFiles.Columns.Add("ItemName", System.Type.GetType("System.String"))
        dgvBackups.Columns.Clear()
        dgvBackups.Rows.Clear()
        Select Case mstrMode
            Case "Edit"
                'Retrieve job details
                Dim objProf As New AMS.Profile.Xml
                objProf.Name = gstrAppPath & "\BackupJobs.xml"
                Using objProf.Buffer
                    ' The Items count sets how many numbered Type, FileFolder and Name keys are
                    ' read below, and CInt needs it stored as a number.
                    intNumItems = CInt(objProf.GetValue(mstrJob, "Items"))

                    strBackupType = objProf.GetValue(mstrJob, "BackupType")
                    ' A job saved without a BackupType but with a BackupLocation is read as a
                    ' folder job. For example, an empty BackupType with BackupLocation
                    ' "D:\Backups" loads as "Folder". With neither key set, the type stays empty
                    ' and no radio button is checked.
                    If strBackupType = "" Then
                        strFolderLocation = objProf.GetValue(mstrJob, "BackupLocation")
                        If strFolderLocation > "" Then
                            strBackupType = "Folder"
                        End If
                    End If

                    strFolderLocation = objProf.GetValue(mstrJob, "BackupLocation")
                    strFTPHost = objProf.GetValue(mstrJob, "FTPHost")
                    strFTPUser = objProf.GetValue(mstrJob, "FTPUser")
                    ' Only a non-empty stored password is passed to Decrypt. An empty entry leaves
                    ' strFTPPassword unset, and the FTP radio check treats that as missing, since
                    ' Nothing compares equal to "".
                    strFTPencrPassword = objProf.GetValue(mstrJob, "FTPPassword")
                    If strFTPencrPassword > "" Then
                        strFTPPassword = Decrypt(strFTPencrPassword)
                    End If
                    strFTPPath = objProf.GetValue(mstrJob, "FTPPath")
                    strFTPAltTempFolder = objProf.GetValue(mstrJob, "FTPAltTempFolder")

                    strSFTPHost = objProf.GetValue(mstrJob, "SFTPHost")
                    strSFTPUser = objProf.GetValue(mstrJob, "SFTPUser")
                    strSFTPencrPassword = objProf.GetValue(mstrJob, "SFTPPassword")
                    If strSFTPencrPassword > "" Then
                        strSFTPPassword = Decrypt(strSFTPencrPassword)
                    End If
                    strSFTPPath = objProf.GetValue(mstrJob, "SFTPPath")
                    strSFTPFingerprint = objProf.GetValue(mstrJob, "SFTPFingerprint")
                    strSFTPAltTempFolder = objProf.GetValue(mstrJob, "SFTPAltTempFolder")

                    ' txtLocation shows the folder path or the FTP or SFTP host, depending on the
                    ' type. Setting a radio's Checked runs its CheckedChanged handler, which
                    ' accepts the choice only if that destination's details are already loaded, so
                    ' every field is read before this Select.
                    Select Case strBackupType
                        Case "Folder"
                            strLocation = strFolderLocation
                            txtLocation.Text = strLocation
                            radFolder.Checked = True
                        Case "FTP"
                            strLocation = strFTPHost
                            txtLocation.Text = strLocation
                            radFTP.Checked = True
                        Case "SFTP"
                            strLocation = strSFTPHost
                            txtLocation.Text = strLocation
                            radSFTP.Checked = True
                    End Select
                    strValue = objProf.GetValue(mstrJob, "SeparateFolder")
                    strStopJob = objProf.GetValue(mstrJob, "StopJob")


                    ' Only a numeric value equal to 1 checks chkFolders; an empty, non-numeric or
                    ' other numeric value leaves it unchecked. Save writes it back as 1 or 0.
                    If IsNumeric(strValue) Then
                        If CInt(strValue) = 1 Then
                            chkFolders.Checked = True
                        Else
                            chkFolders.Checked = False
                        End If
                    Else
                        chkFolders.Checked = False
                    End If

                    ' Item keys are numbered from 1, so item n is read from Typen, FileFoldern and
                    ' Namen; a count of 0 skips the loop.
                    For intIndex As Integer = 1 To intNumItems
                        Dim row As DataRow
                        row = dtFolderFiles.NewRow
                        Dim strType As String = objProf.GetValue(mstrJob, "Type" & intIndex)
                        Dim strItem As String = objProf.GetValue(mstrJob, "FileFolder" & intIndex)
                        Dim strName As String = objProf.GetValue(mstrJob, "Name" & intIndex)
                        row("ItemType") = strType
                        row("ItemLocation") = strItem
                        row("ItemName") = strName
                        dtFolderFiles.Rows.Add(row)
                        dtFolderFiles.AcceptChanges()
                    Next
                End Using

                dgvBackups.DataSource = dtFolderFiles
                txtJobName.Text = mstrJob
                txtStopProg.Text = strStopJob
            Case "Add"
                dgvBackups.DataSource = dtFolderFiles
                txtJobName.Text = mstrJob
        End Select

        ' With columns generated from dtFolderFiles, index 0 is ItemType and index 1 is
        ' ItemLocation; ItemName keeps its default width.
        dgvBackups.RowHeadersWidth = 25
        dgvBackups.Columns(0).Width = 70
        dgvBackups.Columns(1).Width = 250
        dgvBackups.Refresh()

        ' Every tree node names its image by a key in Tv_ImgList. The "Folder" key used for
        ' ordinary folders is added next, by AddSpecialAndStandardFolderImages.
        Tv_ImgList.ImageSize = New Size(20, 20)
        TV_Explorer.ImageList = Tv_ImgList

        ' Add default folder images
        AddSpecialAndStandardFolderImages()

        ' Create tree view root folders
        AddSpecialFolderRootNode(SpecialNodeFolders.Desktop)
        AddSpecialFolderRootNode(SpecialNodeFolders.MyPictures)
        AddSpecialFolderRootNode(SpecialNodeFolders.MyVideos)
        AddSpecialFolderRootNode(SpecialNodeFolders.MyMusic)
        AddSpecialFolderRootNode(SpecialNodeFolders.MyDocuments)
        ' Drive roots are added after the special-folder roots, so they appear below them in the
        ' tree.
        AddDriveRootNodes()

    End Sub

    ''' <summary>
    ''' Returns the image key a node should use, and adds an icon to Tv_ImgList only when that key
    ''' is new. The key is SpecialImageKeyName when given, otherwise the path. For an existing file
    ''' whose extension is not .exe, .lnk or .url, the key becomes the lower-case extension and the
    ''' icon is fetched for that extension, so all such files share one image. For example,
    ''' "C:\Data\Report.PDF" gives ".pdf", while "C:\Tools\setup.exe" keeps its full path as key and
    ''' gets its own icon.
    ''' </summary>
    Private Function AddImageToImgList(ByVal FullPath As String, Optional ByVal SpecialImageKeyName As String = "") As String
        Dim strImageKey As String = If(SpecialImageKeyName = "", FullPath, SpecialImageKeyName)
        Dim blIsFile As Boolean = False
        If strImageKey = FullPath AndAlso File.Exists(FullPath) Then
            Dim strExt As String = Path.GetExtension(FullPath).ToLower
            If strExt <> "" AndAlso strExt <> ".exe" AndAlso strExt <> ".lnk" AndAlso strExt <> ".url" Then
                strImageKey = Path.GetExtension(FullPath).ToLower
                blIsFile = True
            End If
        End If
        If Tv_ImgList.Images.Keys.Contains(strImageKey) = False Then
            Tv_ImgList.Images.Add(strImageKey, IconHelper.GetIconImage(If(blIsFile, strImageKey, FullPath), IconSizes.Large32x32))
        End If
        Return strImageKey
    End Function

    Private Sub AddSpecialAndStandardFolderImages()
        ' Special add the app data images
        AddImageToImgList(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Folder")
        ' Each of these folders gets an image keyed by its full path, which AddChildNodes reuses
        ' when one of them appears as a child folder.
        Dim list As New List(Of Environment.SpecialFolder)
        ' Add any folder types that may have been used
        list.Add(Environment.SpecialFolder.Desktop)
        list.Add(Environment.SpecialFolder.MyDocuments)
        list.Add(Environment.SpecialFolder.Favorites)
        list.Add(Environment.SpecialFolder.Recent)
        list.Add(Environment.SpecialFolder.MyMusic)
        list.Add(Environment.SpecialFolder.MyVideos)
        list.Add(Environment.SpecialFolder.Fonts)
        list.Add(Environment.SpecialFolder.History)
        list.Add(Environment.SpecialFolder.MyPictures)
        list.Add(Environment.SpecialFolder.UserProfile)
        For Each sf As Environment.SpecialFolder In list
            AddImageToImgList(Environment.GetFolderPath(sf))
        Next
    End Sub

    ' Add the drives to the tree view
    Private Sub AddDriveRootNodes()
        ' Loop though each drive
        For Each di As DriveInfo In DriveInfo.GetDrives()
            ' Add an image for the drive

            AddImageToImgList(di.Name)

            ' Add the drive node
            Dim nodeDrive As New TreeNode(di.Name)
            ' A drive node keeps the drive name, such as "C:\", as both tag and image key.
            ' BeforeExpand matches that key against DriveInfo names to test whether the drive is
            ' ready.
            nodeDrive.Tag = di.Name
            nodeDrive.ImageKey = di.Name
            nodeDrive.SelectedImageKey = di.Name

            ' Add an empty child node
            nodeDrive.Nodes.Add("Empty")

            ' Add the drives to the tree
            TV_Explorer.Nodes.Add(nodeDrive)
        Next
    End Sub


    ''' <summary>
    ''' Reads the second line of host.db in the roaming ApplicationData Dropbox folder,
    ''' Base64-decodes it and returns the bytes as ASCII text. A missing file, or one with fewer
    ''' than two lines, raises an exception to the caller.
    ''' </summary>
    Private Shared Function GetDropbox() As String
        Dim bytHost = Convert.FromBase64String(File.ReadAllLines(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Dropbox\host.db"))(1))
        Return Encoding.ASCII.GetString(bytHost)
    End Function

    Private Shared Function GetSkyDrive() As String
        ' Reads UserFolder from the current user's SkyDrive registry key; Registry.GetValue
        ' returns Nothing when the key does not exist.
        Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\SkyDrive", "UserFolder", Nothing)
    End Function

    ''' <summary>
    ''' Copies sync_config.db from the local ApplicationData Google Drive folder to temp.db in the
    ''' current directory, overwriting any earlier copy, and reads the copy as ASCII text. The
    ''' result starts 29 characters after the first "local_sync_root_pathvalue" and runs up to the
    ''' next character with code 24. If the marker is absent, IndexOf gives -1 and the text is taken
    ''' from offset 28.
    ''' </summary>
    Private Function GetGoogleDrive() As String
        Dim GoogleDrivePath As String = ""
        File.Copy(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Google\Drive\sync_config.db"), "temp.db", True)
        GoogleDrivePath = File.ReadAllText("temp.db", System.Text.Encoding.ASCII)
        GoogleDrivePath = GoogleDrivePath.Substring(GoogleDrivePath.IndexOf("local_sync_root_pathvalue") + 29)
        GoogleDrivePath = GoogleDrivePath.Substring(0, GoogleDrivePath.IndexOf(Char.ConvertFromUtf32(24)))
        Return GoogleDrivePath
    End Function

    ''' <summary>
    ''' Builds a root node for a special folder. The enum value is cast straight to
    ''' Environment.SpecialFolder to get the path. The last path segment, for example "Desktop",
    ''' serves as both node text and image key, while the tag keeps the full path.
    ''' </summary>
    Private Sub AddSpecialFolderRootNode(ByVal SpecialFolder As SpecialNodeFolders)
        ' Init vars
        Dim sPath As String = Environment.GetFolderPath(CType(SpecialFolder, Environment.SpecialFolder))
        Dim sFolderName As String = Path.GetFileName(sPath)
        ' Add an image for the folder
        AddImageToImgList(sPath, sFolderName)
        ' Add the specialfoldernode
        Dim nodeSpecialFolder As New TreeNode(sFolderName)
        nodeSpecialFolder.Tag = sPath
        nodeSpecialFolder.ImageKey = sFolderName
        nodeSpecialFolder.SelectedImageKey = sFolderName
        ' Add an empty child node
        nodeSpecialFolder.Nodes.Add("Empty")
        ' Add the specialfoldernode to the tree
        TV_Explorer.Nodes.Add(nodeSpecialFolder)
    End Sub

    ''' <summary>
    ''' Adds one node per subfolder of DirPath under tn, then one per file; hidden entries are
    ''' skipped unless chkShowHidden is checked. Folders get the "*Empty*" placeholder so they can
    ''' be expanded later, while files get none. Any exception, such as access being denied, is
    ''' shown in a message box and ends the listing, leaving the nodes added before it.
    ''' </summary>
    Private Sub AddChildNodes(ByVal tn As TreeNode, ByVal DirPath As String)
        Dim di As New DirectoryInfo(DirPath)
        Try
            For Each dir As DirectoryInfo In di.GetDirectories()
                If chkShowHidden.Checked = False Then
                    If ((dir.Attributes And FileAttributes.Hidden) <> FileAttributes.Hidden) Then
                        Dim nodeDir As New TreeNode(dir.Name)
                        With nodeDir
                            .Tag = dir.FullName
                            ' A folder that already has a path-keyed image, such as one of the
                            ' special folders imaged at Load, keeps that icon; any other folder
                            ' gets the shared "Folder" image.
                            If Tv_ImgList.Images.Keys.Contains(dir.FullName) Then
                                .ImageKey = dir.FullName
                                .SelectedImageKey = dir.FullName
                            Else
                                .ImageKey = "Folder"
                                .SelectedImageKey = "Folder"
                            End If
                            ' Add an empty node to the newly added node
                            .Nodes.Add("*Empty*")
                        End With
                        tn.Nodes.Add(nodeDir)
                    End If
                Else
                    Dim nodeDir As New TreeNode(dir.Name)
                    With nodeDir
                        .Tag = dir.FullName
                        If Tv_ImgList.Images.Keys.Contains(dir.FullName) Then
                            .ImageKey = dir.FullName
                            .SelectedImageKey = dir.FullName
                        Else
                            .ImageKey = "Folder"
                            .SelectedImageKey = "Folder"
                        End If
                        ' Add an empty node to the newly added node
                        .Nodes.Add("*Empty*")
                    End With
                    tn.Nodes.Add(nodeDir)
                End If
            Next
            For Each fi As FileInfo In di.GetFiles()
                If chkShowHidden.Checked = False Then
                    If ((fi.Attributes And FileAttributes.Hidden) <> FileAttributes.Hidden) Then
                        ' A file node uses the key AddImageToImgList returns: the extension, or
                        ' the full path for .exe, .lnk, .url and extension-less files.
                        Dim ImageKey As String = AddImageToImgList(fi.FullName)
                        Dim node As New TreeNode(fi.Name)
                        node.Tag = fi.FullName
                        node.ImageKey = ImageKey
                        node.SelectedImageKey = ImageKey
                        tn.Nodes.Add(node)
                    End If
                Else
                    Dim ImageKey As String = AddImageToImgList(fi.FullName)
                    Dim node As New TreeNode(fi.Name)
                    node.Tag = fi.FullName
                    node.ImageKey = ImageKey
                    node.SelectedImageKey = ImageKey
                    tn.Nodes.Add(node)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The readiness query yields False when no drive name equals the node's image key, which is
    ''' the case for folder and file nodes.
    ''' </summary>
    Private Sub TV_Explorer_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TV_Explorer.BeforeExpand
        ' Get if the drive is ready
        Dim drive As Boolean = _
            (From d As DriveInfo In DriveInfo.GetDrives() _
             Where d.Name = e.Node.ImageKey Select d.IsReady).FirstOrDefault()

        ' Children are loaded from the tag in three cases: a node whose key is neither "Desktop"
        ' nor contains ":\" (folders keyed "Folder", files keyed by extension, special-folder
        ' roots other than Desktop), a ready drive, or a key that is an existing directory path.
        ' For example, "D:\" on an empty optical drive is neither ready nor an existing directory,
        ' so it falls to the else branch.
        If (e.Node.ImageKey <> "Desktop" AndAlso e.Node.ImageKey.Contains(":\") = False) _
            OrElse drive OrElse Directory.Exists(e.Node.ImageKey) = True Then
            e.Node.Nodes.Clear()
            ' Load up each child folder for now (it will prevent having to implement the 
            ' BeforeExpand event a second time).
            AddChildNodes(e.Node, e.Node.Tag.ToString())
        Else
            ' The Desktop root shows the user's desktop and the all-users desktop merged under one
            ' node. The common path is skipped when GetFolderPath returns an empty string.
            If e.Node.ImageKey = "Desktop" Then
                e.Node.Nodes.Clear()
                ' Load up any common doc folders for both all users and current user
                Dim commonDesktopPath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonDesktopDirectory)
                Dim desktopPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                AddChildNodes(e.Node, desktopPath)
                If commonDesktopPath > "" Then AddChildNodes(e.Node, commonDesktopPath)
            Else
                ' Cancelling keeps the placeholder child, so the node can be expanded again later.
                e.Cancel = True
                MessageBox.Show("The CD or DVD drive is empty.", "Drive Info...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Collapsing discards the loaded children and restores a placeholder, so the next expansion
    ''' reloads the folder from disk and reflects any change, including to chkShowHidden.
    ''' </summary>
    Private Sub TV_Explorer_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TV_Explorer.AfterCollapse
        ' Empty the node, add one blank node.
        e.Node.Nodes.Clear()
        e.Node.Nodes.Add("Empty")
    End Sub

    ''' <summary>
    ''' Folder nodes, the special folder roots and folders keyed by their path among them, get a
    ''' trailing directory separator unless they end in one, as a drive root does. btnAdd relies on
    ''' that separator to decide between Folder and File.
    ''' </summary>
    Private Sub TV_Explorer_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TV_Explorer.AfterSelect
        ' Files reach the else branch, and their tag, the full path, is used unchanged.
        If e.Node.ImageKey = "Folder" OrElse (Directory.Exists(e.Node.Tag.ToString) AndAlso Not e.Node.Tag.ToString.EndsWith(Path.DirectorySeparatorChar)) Then
            txtFileFolder.Text = e.Node.Tag.ToString & Path.DirectorySeparatorChar
        Else
            txtFileFolder.Text = e.Node.Tag.ToString
        End If

    End Sub

    ''' <summary>
    ''' Checks run in this order: job name, destination, then a confirmation when the item list is
    ''' empty. Any failure leaves the form open with nothing written.
    ''' </summary>
    Private Sub btnSaveExit_Click(sender As Object, e As EventArgs) Handles btnSaveExit.Click
        If txtJobName.Text = "" Then
            MsgBox("Please enter a Job Name", MsgBoxStyle.Information)
            Exit Sub
        End If
        If txtLocation.Text = "" Then
            MsgBox("Please add a Backup location", MsgBoxStyle.Information)
            Exit Sub
        End If

        If (dtFolderFiles.Rows.Count = 0) Then
            If MsgBox("There are no files or folders set for this job - are you sure you want to save and exit?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' The section is keyed by whatever name txtJobName holds at save time.
        Dim strJob As String = txtJobName.Text
        Dim intItems As Integer = dtFolderFiles.Rows.Count


        Dim objProf As New AMS.Profile.Xml
        objProf.Name = gstrAppPath & "\BackupJobs.xml"
        Using objProf.Buffer
            ' Removing the section before writing makes the saved job match the form. For example,
            ' a job that had 5 items and now has 3 would otherwise keep Type4, Type5 and their
            ' related keys.
            objProf.RemoveSection(strJob)

            objProf.SetValue(strJob, "Items", intItems)
            objProf.SetValue(strJob, "BackupType", strBackupType)

            If strFolderLocation > "" Then
                objProf.SetValue(strJob, "BackupLocation", strFolderLocation)
            End If

            ' FTP and SFTP keys are written whenever a host is set, whatever strBackupType is, so
            ' a job keeps details for a destination it is not using. Passwords are encrypted again
            ' from the plain-text fields, and an empty plain password is stored as an empty entry.
            If strFTPHost > "" Then
                objProf.SetValue(strJob, "FTPHost", strFTPHost)
                objProf.SetValue(strJob, "FTPUser", strFTPUser)
                If strFTPPassword > "" Then
                    strFTPencrPassword = Encrypt(strFTPPassword)
                Else
                    strFTPencrPassword = ""
                End If
                objProf.SetValue(strJob, "FTPPassword", strFTPencrPassword)
                objProf.SetValue(strJob, "FTPPath", strFTPPath)
                objProf.SetValue(strJob, "FTPAltTempFolder", strFTPAltTempFolder)
            End If
            If strSFTPHost > "" Then
                objProf.SetValue(strJob, "SFTPHost", strSFTPHost)
                objProf.SetValue(strJob, "SFTPUser", strSFTPUser)
                If strSFTPPassword > "" Then
                    strSFTPencrPassword = Encrypt(strSFTPPassword)
                Else
                    strSFTPencrPassword = ""
                End If
                objProf.SetValue(strJob, "SFTPPassword", strSFTPencrPassword)
                objProf.SetValue(strJob, "SFTPPath", strSFTPPath)
                objProf.SetValue(strJob, "SFTPFingerprint", strSFTPFingerprint)
                objProf.SetValue(strJob, "SFTPAltTempFolder", strSFTPAltTempFolder)
            End If

            ' Stored as 1 or 0, the form Load checks for.
            objProf.SetValue(strJob, "SeparateFolder", IIf(chkFolders.Checked = True, 1, 0))
            objProf.SetValue(strJob, "StopJob", txtStopProg.Text)


            ' Table row n-1 is written as item n, matching the 1-based keys Load reads. Since
            ' btnRemove accepts its deletions, the table holds only live rows and the keys run
            ' from 1 to Items without gaps.
            For intIndex As Integer = 1 To intItems
                If dtFolderFiles.Rows(intIndex - 1).RowState <> DataRowState.Deleted Then
                    objProf.SetValue(strJob, "Type" & intIndex, dtFolderFiles.Rows(intIndex - 1).Item("ItemType"))
                    objProf.SetValue(strJob, "FileFolder" & intIndex, dtFolderFiles.Rows(intIndex - 1).Item("ItemLocation"))
                    objProf.SetValue(strJob, "Name" & intIndex, dtFolderFiles.Rows(intIndex - 1).Item("ItemName"))
                End If

            Next
        End Using
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If MsgBox("Are you sure you want to cancel any additions/changes?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Appends the path in txtFileFolder as one item; an empty box does nothing.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Dim strType As String
        Dim strFileFolder As String
        Dim strName As String

        If txtFileFolder.Text > "" Then
            ' The type comes only from a trailing directory separator. The same path can be added more than
            ' once; nothing checks for duplicates.
            If Strings.Right(txtFileFolder.Text, 1) = Path.DirectorySeparatorChar Then
                strType = "Folder"
            Else
                strType = "File"
            End If
            strFileFolder = txtFileFolder.Text
            If strType = "Folder" Then
                ' For a folder, the part up to the first backslash and the trailing backslash are
                ' dropped, then backslashes and spaces become underscores. For example,
                ' "C:\Users\Docs\My Files\" becomes "Users_Docs_My_Files", and a drive root such as
                ' "C:\" gets an empty name.
                Dim Pos As Integer = InStr(txtFileFolder.Text, Path.DirectorySeparatorChar)
                strName = Strings.Right(txtFileFolder.Text, Len(txtFileFolder.Text) - Pos)
                If strName > "" Then strName = Strings.Left(strName, Len(strName) - 1)
                strName = Replace(strName, Path.DirectorySeparatorChar, "_")
            Else
                ' For a file, the name is the part after the last separator with spaces made
                ' underscores; for example, "C:\My Docs\a b.txt" gives "a_b.txt".
                Dim RevPos As Integer = InStrRev(txtFileFolder.Text, Path.DirectorySeparatorChar)
                strName = Strings.Right(txtFileFolder.Text, Len(txtFileFolder.Text) - RevPos)
                strName = Replace(strName, Path.DirectorySeparatorChar, "_")
            End If
            strName = Replace(strName, " ", "_")

            Dim row As DataRow
            row = dtFolderFiles.NewRow
            row("ItemType") = strType
            row("ItemLocation") = strFileFolder
            row("ItemName") = strName
            dtFolderFiles.Rows.Add(row)
            ' AcceptChanges marks the new row Unchanged, like rows loaded from the file, and the
            ' grid shows it through the binding.
            dtFolderFiles.AcceptChanges()
            dgvBackups.Refresh()
        End If

    End Sub
    ''' <summary>
    ''' A chosen folder becomes the destination and strBackupType becomes "Folder"; the FTP and SFTP
    ''' details stay in their fields. An empty SelectedPath unchecks radFolder instead, which runs
    ''' radFolder_CheckedChanged.
    ''' </summary>
    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        Dim LocString As String
        FolderDialog.ShowDialog()
        LocString = FolderDialog.SelectedPath
        If LocString > "" Then
            txtLocation.Text = LocString
            ' strFolderLocation is set before radFolder is checked, so the handler this triggers
            ' accepts the choice instead of reverting it.
            strFolderLocation = LocString
            radFolder.Checked = True
            strBackupType = "Folder"
        Else
            radFolder.Checked = False
        End If
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        ' Once at least one row is selected, the row removed is the grid's current row, found
        ' through CurrentRow.
        If dgvBackups.SelectedRows.Count > 0 Then
            Dim delRow As Integer = dgvBackups.CurrentRow.Index
            ' The row is deleted through its bound item, as Mono's grid drops no bound row on
            ' Rows.RemoveAt.
            CType(dgvBackups.Rows(delRow).DataBoundItem, DataRowView).Delete()
            dgvBackups.Update()
            ' Deleting through the bound item only marks the DataRow as Deleted; AcceptChanges
            ' then drops it from dtFolderFiles, so Rows.Count and row indexes match the visible
            ' list again when the job is saved.
            dtFolderFiles.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' frmProgStop is shown modally as its default instance and then disposed, so the next click
    ''' creates a new instance.
    ''' </summary>
    Private Sub btnProgStop_Click(sender As Object, e As EventArgs) Handles btnProgStop.Click
        frmProgStop.ShowDialog(Me)
        frmProgStop.Dispose()
    End Sub

    Private Sub btnFTP_Click(sender As Object, e As EventArgs) Handles btnFTP.Click
        ' This checks mstrJob, not txtJobName; txtJobName_Leave updates it once focus leaves the
        ' name box.
        If mstrJob = "" Then
            MsgBox("No Job Name defined. Please enter a Job Name before continuing", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' The same dialog serves both buttons, which differ only in the caption and the call site.
        ' It is disposed afterwards so the next click gets a new default instance.
        frmFTP.Text = "FTP"
        frmFTP.strJobName = mstrJob
        frmFTP.ShowDialog(Me)
        frmFTP.Dispose()
    End Sub

    Private Sub btnSFTP_Click(sender As Object, e As EventArgs) Handles btnSFTP.Click
        If mstrJob = "" Then
            MsgBox("No Job Name defined. Please enter a Job Name before continuing", MsgBoxStyle.Information)
            Exit Sub
        End If
        frmFTP.Text = "SFTP"
        frmFTP.strJobName = mstrJob
        frmFTP.ShowDialog(Me)
        frmFTP.Dispose()

    End Sub
    ''' <summary>
    ''' Set while the handler flips radFolder back itself, so the CheckedChanged event that the flip
    ''' raises is ignored.
    ''' </summary>
    Dim blIsFolderCheck As Boolean = False
    ''' <summary>
    ''' Runs on every change of radFolder.Checked. With no folder location, the change is reversed
    ''' and the radio for the previous strBackupType is checked again; for example, from "FTP"
    ''' radFTP is rechecked. With a location, txtLocation shows it and the type becomes "Folder".
    ''' The flag guards only this handler, so checking radFTP or radSFTP here still runs their
    ''' handlers.
    ''' </summary>
    Private Sub radFolder_CheckedChanged(sender As Object, e As EventArgs) Handles radFolder.CheckedChanged
        If blIsFolderCheck Then Exit Sub
        Dim oldType As String = strBackupType
        If strFolderLocation = "" Then
            blIsFolderCheck = True
            radFolder.Checked = Not radFolder.Checked
            Select Case oldType
                Case "Folder"
                    'do nothing
                Case "FTP"
                    radFTP.Checked = True
                Case "SFTP"
                    radSFTP.Checked = True
            End Select
        Else
            txtLocation.Text = strFolderLocation
            strBackupType = "Folder"
        End If
        blIsFolderCheck = False
    End Sub
    Dim blIsFTPCheck As Boolean = False
    Private Sub radFTP_CheckedChanged(sender As Object, e As EventArgs) Handles radFTP.CheckedChanged
        If blIsFTPCheck Then Exit Sub
        Dim oldType As String = strBackupType
        ' FTP can be selected only when host, user and plain password are all non-empty; otherwise
        ' the selection reverts to the previous type, as in radFolder.
        If strFTPHost = "" Or strFTPUser = "" Or strFTPPassword = "" Then
            blIsFTPCheck = True
            radFTP.Checked = Not radFTP.Checked
            Select Case oldType
                Case "Folder"
                    radFolder.Checked = True
                Case "FTP"
                    'do nothing
                Case "SFTP"
                    radSFTP.Checked = True
            End Select
        Else
            txtLocation.Text = strFTPHost
            strBackupType = "FTP"
        End If
        blIsFTPCheck = False
    End Sub

    Dim blIsSFTPCheck As Boolean = False
    Private Sub radSFTP_CheckedChanged(sender As Object, e As EventArgs) Handles radSFTP.CheckedChanged
        If blIsSFTPCheck Then Exit Sub
        Dim oldType As String = strBackupType
        ' SFTP also needs a host fingerprint; a missing one reverts the selection just as a
        ' missing password does.
        If strSFTPHost = "" Or strSFTPUser = "" Or strSFTPPassword = "" Or strSFTPFingerprint = "" Then
            blIsSFTPCheck = True
            radSFTP.Checked = Not radSFTP.Checked
            Select Case oldType
                Case "Folder"
                    radFolder.Checked = True
                Case "FTP"
                    radFTP.Checked = True
                Case "SFTP"
                    'do nothing
            End Select
        Else
            txtLocation.Text = strSFTPHost
            strBackupType = "SFTP"
        End If
        blIsSFTPCheck = False
    End Sub

    ''' <summary>
    ''' Keeps mstrJob in step with the typed name, which btnFTP and btnSFTP check and pass on to
    ''' frmFTP.
    ''' </summary>
    Private Sub txtJobName_Leave(sender As Object, e As EventArgs) Handles txtJobName.Leave
        mstrJob = txtJobName.Text
    End Sub
    ''' <summary>
    ''' AddSpecialFolderRootNode casts these values straight to Environment.SpecialFolder, so only
    ''' their numbers matter there; Load uses Desktop, MyPictures, MyVideos, MyMusic and
    ''' MyDocuments.
    ''' </summary>
    Private Enum SpecialNodeFolders
        Desktop = &H0
        Favorites = &H6
        History = &H22
        MyDocuments = &H5
        MyMusic = &HD
        MyPictures = &H27
        MyVideos = &HE
        Recent = &H8
        UserProfile = &H28
    End Enum

End Class
