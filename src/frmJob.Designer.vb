<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJob
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJob))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtJobName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TV_Explorer = New System.Windows.Forms.TreeView()
        Me.txtFileFolder = New System.Windows.Forms.TextBox()
        Me.Tv_ImgList = New System.Windows.Forms.ImageList(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.dgvBackups = New System.Windows.Forms.DataGridView()
        Me.Type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FileLocation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ZipName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.FolderDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkFolders = New System.Windows.Forms.CheckBox()
        Me.TTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnFTP = New System.Windows.Forms.Button()
        Me.btnSFTP = New System.Windows.Forms.Button()
        Me.grpSettings = New System.Windows.Forms.GroupBox()
        Me.radSFTP = New System.Windows.Forms.RadioButton()
        Me.radFTP = New System.Windows.Forms.RadioButton()
        Me.radFolder = New System.Windows.Forms.RadioButton()
        Me.btnProgStop = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtStopProg = New System.Windows.Forms.TextBox()
        Me.tsJob = New System.Windows.Forms.ToolStrip()
        Me.btnSaveExit = New System.Windows.Forms.ToolStripButton()
        Me.tsSpace = New System.Windows.Forms.ToolStripLabel()
        Me.tsName = New System.Windows.Forms.ToolStripLabel()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.chkShowHidden = New System.Windows.Forms.CheckBox()
        CType(Me.dgvBackups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSettings.SuspendLayout()
        Me.tsJob.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Job Name"
        '
        'txtJobName
        '
        Me.txtJobName.Location = New System.Drawing.Point(100, 19)
        Me.txtJobName.Name = "txtJobName"
        Me.txtJobName.Size = New System.Drawing.Size(144, 20)
        Me.txtJobName.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 178)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Files / Folders to back up"
        '
        'TV_Explorer
        '
        Me.TV_Explorer.Location = New System.Drawing.Point(12, 355)
        Me.TV_Explorer.Name = "TV_Explorer"
        Me.TV_Explorer.Size = New System.Drawing.Size(624, 282)
        Me.TV_Explorer.TabIndex = 7
        '
        'txtFileFolder
        '
        Me.txtFileFolder.BackColor = System.Drawing.Color.White
        Me.txtFileFolder.Location = New System.Drawing.Point(77, 310)
        Me.txtFileFolder.Name = "txtFileFolder"
        Me.txtFileFolder.ReadOnly = True
        Me.txtFileFolder.Size = New System.Drawing.Size(266, 20)
        Me.txtFileFolder.TabIndex = 7
        '
        'Tv_ImgList
        '
        Me.Tv_ImgList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.Tv_ImgList.ImageSize = New System.Drawing.Size(16, 16)
        Me.Tv_ImgList.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 313)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "File / Folder"
        '
        'btnRemove
        '
        Me.btnRemove.Image = My.Resources.Resources.Cancel_16x16
        Me.btnRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRemove.Location = New System.Drawing.Point(518, 307)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(118, 24)
        Me.btnRemove.TabIndex = 6
        Me.btnRemove.Text = "Remove Selected"
        Me.btnRemove.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'dgvBackups
        '
        Me.dgvBackups.AllowUserToAddRows = False
        Me.dgvBackups.AllowUserToDeleteRows = False
        Me.dgvBackups.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvBackups.BackgroundColor = System.Drawing.Color.White
        Me.dgvBackups.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvBackups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBackups.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Type, Me.FileLocation, Me.ZipName})
        Me.dgvBackups.GridColor = System.Drawing.Color.LightGray
        Me.dgvBackups.Location = New System.Drawing.Point(12, 196)
        Me.dgvBackups.MultiSelect = False
        Me.dgvBackups.Name = "dgvBackups"
        Me.dgvBackups.ReadOnly = True
        Me.dgvBackups.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvBackups.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBackups.Size = New System.Drawing.Size(624, 103)
        Me.dgvBackups.TabIndex = 4
        '
        'Type
        '
        Me.Type.FillWeight = 45.68528!
        Me.Type.HeaderText = "Type"
        Me.Type.Name = "Type"
        Me.Type.ReadOnly = True
        Me.Type.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Type.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FileLocation
        '
        Me.FileLocation.FillWeight = 173.9094!
        Me.FileLocation.HeaderText = "Location"
        Me.FileLocation.Name = "FileLocation"
        Me.FileLocation.ReadOnly = True
        '
        'ZipName
        '
        Me.ZipName.FillWeight = 80.40536!
        Me.ZipName.HeaderText = "Name"
        Me.ZipName.Name = "ZipName"
        Me.ZipName.ReadOnly = True
        '
        'txtLocation
        '
        Me.txtLocation.BackColor = System.Drawing.Color.White
        Me.txtLocation.Location = New System.Drawing.Point(100, 45)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.ReadOnly = True
        Me.txtLocation.Size = New System.Drawing.Size(254, 20)
        Me.txtLocation.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Backup Location"
        '
        'btnFind
        '
        Me.btnFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFind.Location = New System.Drawing.Point(387, 42)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(47, 24)
        Me.btnFind.TabIndex = 3
        Me.btnFind.Text = "Folder"
        Me.TTip.SetToolTip(Me.btnFind, "This could be a location on your your computer, network location, attached drive," &
        " or USB memory stick.")
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 339)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(518, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Select the files and/or folders you want to back up below, then click the Add but" &
    "ton to add to the backup list"
        '
        'chkFolders
        '
        Me.chkFolders.AutoSize = True
        Me.chkFolders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFolders.Location = New System.Drawing.Point(260, 21)
        Me.chkFolders.Name = "chkFolders"
        Me.chkFolders.Size = New System.Drawing.Size(162, 17)
        Me.chkFolders.TabIndex = 1
        Me.chkFolders.Text = "Separate folders for each job"
        Me.TTip.SetToolTip(Me.chkFolders, "If selected, each set of backups will be placed in a dated job folder")
        Me.chkFolders.UseVisualStyleBackColor = True
        '
        'btnFTP
        '
        Me.btnFTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFTP.Location = New System.Drawing.Point(464, 42)
        Me.btnFTP.Name = "btnFTP"
        Me.btnFTP.Size = New System.Drawing.Size(47, 24)
        Me.btnFTP.TabIndex = 21
        Me.btnFTP.Text = "FTP"
        Me.TTip.SetToolTip(Me.btnFTP, "FTP Location. You will need Host Name, username, password, and optionally folder" &
        " location.")
        Me.btnFTP.UseVisualStyleBackColor = True
        '
        'btnSFTP
        '
        Me.btnSFTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSFTP.Location = New System.Drawing.Point(541, 42)
        Me.btnSFTP.Name = "btnSFTP"
        Me.btnSFTP.Size = New System.Drawing.Size(47, 24)
        Me.btnSFTP.TabIndex = 22
        Me.btnSFTP.Text = "SFTP"
        Me.TTip.SetToolTip(Me.btnSFTP, "SFTP Location. You will need Host Name, username, password, Host Key Fingerprint" &
        ", and optionally folder location")
        Me.btnSFTP.UseVisualStyleBackColor = True
        '
        'grpSettings
        '
        Me.grpSettings.Controls.Add(Me.radSFTP)
        Me.grpSettings.Controls.Add(Me.radFTP)
        Me.grpSettings.Controls.Add(Me.radFolder)
        Me.grpSettings.Controls.Add(Me.btnSFTP)
        Me.grpSettings.Controls.Add(Me.btnFTP)
        Me.grpSettings.Controls.Add(Me.btnProgStop)
        Me.grpSettings.Controls.Add(Me.Label6)
        Me.grpSettings.Controls.Add(Me.txtStopProg)
        Me.grpSettings.Controls.Add(Me.chkFolders)
        Me.grpSettings.Controls.Add(Me.Label1)
        Me.grpSettings.Controls.Add(Me.btnFind)
        Me.grpSettings.Controls.Add(Me.txtLocation)
        Me.grpSettings.Controls.Add(Me.txtJobName)
        Me.grpSettings.Controls.Add(Me.Label4)
        Me.grpSettings.ForeColor = System.Drawing.Color.SteelBlue
        Me.grpSettings.Location = New System.Drawing.Point(12, 52)
        Me.grpSettings.Name = "grpSettings"
        Me.grpSettings.Size = New System.Drawing.Size(624, 115)
        Me.grpSettings.TabIndex = 18
        Me.grpSettings.TabStop = False
        Me.grpSettings.Text = "Job Settings"
        '
        'radSFTP
        '
        Me.radSFTP.AutoSize = True
        Me.radSFTP.Location = New System.Drawing.Point(526, 48)
        Me.radSFTP.Name = "radSFTP"
        Me.radSFTP.Size = New System.Drawing.Size(14, 13)
        Me.radSFTP.TabIndex = 25
        Me.radSFTP.TabStop = True
        Me.radSFTP.UseVisualStyleBackColor = True
        '
        'radFTP
        '
        Me.radFTP.AutoSize = True
        Me.radFTP.Location = New System.Drawing.Point(448, 48)
        Me.radFTP.Name = "radFTP"
        Me.radFTP.Size = New System.Drawing.Size(14, 13)
        Me.radFTP.TabIndex = 24
        Me.radFTP.TabStop = True
        Me.radFTP.UseVisualStyleBackColor = True
        '
        'radFolder
        '
        Me.radFolder.AutoSize = True
        Me.radFolder.Location = New System.Drawing.Point(370, 48)
        Me.radFolder.Name = "radFolder"
        Me.radFolder.Size = New System.Drawing.Size(14, 13)
        Me.radFolder.TabIndex = 23
        Me.radFolder.TabStop = True
        Me.radFolder.UseVisualStyleBackColor = True
        '
        'btnProgStop
        '
        Me.btnProgStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnProgStop.Image = CType(resources.GetObject("btnProgStop.Image"), System.Drawing.Image)
        Me.btnProgStop.Location = New System.Drawing.Point(368, 81)
        Me.btnProgStop.Name = "btnProgStop"
        Me.btnProgStop.Size = New System.Drawing.Size(238, 24)
        Me.btnProgStop.TabIndex = 20
        Me.btnProgStop.Text = "Important! Find correct program name "
        Me.btnProgStop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProgStop.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 87)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(196, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Program to stop before job, then re-start "
        '
        'txtStopProg
        '
        Me.txtStopProg.Location = New System.Drawing.Point(210, 84)
        Me.txtStopProg.Name = "txtStopProg"
        Me.txtStopProg.Size = New System.Drawing.Size(144, 20)
        Me.txtStopProg.TabIndex = 17
        '
        'tsJob
        '
        Me.tsJob.BackColor = System.Drawing.Color.White
        Me.tsJob.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsJob.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsJob.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSaveExit, Me.tsSpace, Me.tsName, Me.btnCancel})
        Me.tsJob.Location = New System.Drawing.Point(0, 0)
        Me.tsJob.Name = "tsJob"
        Me.tsJob.Size = New System.Drawing.Size(648, 39)
        Me.tsJob.Stretch = True
        Me.tsJob.TabIndex = 19
        Me.tsJob.Text = "ToolStrip1"
        '
        'btnSaveExit
        '
        Me.btnSaveExit.Image = CType(resources.GetObject("btnSaveExit.Image"), System.Drawing.Image)
        Me.btnSaveExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSaveExit.Name = "btnSaveExit"
        Me.btnSaveExit.Size = New System.Drawing.Size(101, 36)
        Me.btnSaveExit.Text = "Save && Exit"
        '
        'tsSpace
        '
        Me.tsSpace.Name = "tsSpace"
        Me.tsSpace.Size = New System.Drawing.Size(160, 36)
        Me.tsSpace.Text = "                                                   "
        '
        'tsName
        '
        Me.tsName.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsName.ForeColor = System.Drawing.Color.SteelBlue
        Me.tsName.Name = "tsName"
        Me.tsName.Size = New System.Drawing.Size(156, 36)
        Me.tsName.Text = "ZipBackUp Job"
        '
        'btnCancel
        '
        Me.btnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(79, 36)
        Me.btnCancel.Text = "Cancel"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(11, 643)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(302, 43)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "NOTE: Some files cannot be backed up while they are in use, e.g. Outlook .pst fil" &
    "e, Thunderbird data files etc. In this case you should set the program to stop (" &
    "above) before the backup."
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(337, 643)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(297, 43)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Other files that cannot be backed up are the temporary " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Microsoft Office Word or Excel etc files (starti" &
    "ng with ~$). The document will be backed up, but the temporary file skipped."
        '
        'btnAdd
        '
        Me.btnAdd.Image = My.Resources.Resources.Add_16x16
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.Location = New System.Drawing.Point(349, 307)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(51, 24)
        Me.btnAdd.TabIndex = 5
        Me.btnAdd.Text = "Add"
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'chkShowHidden
        '
        Me.chkShowHidden.AutoSize = True
        Me.chkShowHidden.Location = New System.Drawing.Point(548, 336)
        Me.chkShowHidden.Name = "chkShowHidden"
        Me.chkShowHidden.Size = New System.Drawing.Size(88, 17)
        Me.chkShowHidden.TabIndex = 22
        Me.chkShowHidden.Text = "Show hidden"
        Me.TTip.SetToolTip(Me.chkShowHidden, "Shows hidden files and folders. Use with caution!")
        Me.chkShowHidden.UseVisualStyleBackColor = True
        '
        'frmJob
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(648, 692)
        Me.Controls.Add(Me.chkShowHidden)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.tsJob)
        Me.Controls.Add(Me.grpSettings)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.dgvBackups)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFileFolder)
        Me.Controls.Add(Me.TV_Explorer)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmJob"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "   ZipBackUp Job"
        CType(Me.dgvBackups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSettings.ResumeLayout(False)
        Me.grpSettings.PerformLayout()
        Me.tsJob.ResumeLayout(False)
        Me.tsJob.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents txtJobName As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TV_Explorer As TreeView
    Friend WithEvents txtFileFolder As TextBox
    Friend WithEvents Tv_ImgList As ImageList
    Friend WithEvents Label3 As Label
    Friend WithEvents btnAdd As Button
    Friend WithEvents btnRemove As Button
    Friend WithEvents dgvBackups As DataGridView
    Friend WithEvents Type As DataGridViewTextBoxColumn
    Friend WithEvents FileLocation As DataGridViewTextBoxColumn
    Friend WithEvents ZipName As DataGridViewTextBoxColumn
    Friend WithEvents txtLocation As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents btnFind As Button
    Friend WithEvents FolderDialog As FolderBrowserDialog
    Friend WithEvents Label5 As Label
    Friend WithEvents chkFolders As CheckBox
    Friend WithEvents TTip As ToolTip
    Friend WithEvents grpSettings As GroupBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtStopProg As TextBox
    Friend WithEvents btnProgStop As Button
    Friend WithEvents tsJob As ToolStrip
    Friend WithEvents btnSaveExit As ToolStripButton
    Friend WithEvents tsSpace As ToolStripLabel
    Friend WithEvents tsName As ToolStripLabel
    Friend WithEvents btnCancel As ToolStripButton
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents btnSFTP As Button
    Friend WithEvents btnFTP As Button
    Friend WithEvents radSFTP As RadioButton
    Friend WithEvents radFTP As RadioButton
    Friend WithEvents radFolder As RadioButton
    Friend WithEvents chkShowHidden As CheckBox
End Class
