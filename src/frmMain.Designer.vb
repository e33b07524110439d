<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvBackups = New System.Windows.Forms.DataGridView()
        Me.Type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FileLocation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ZipName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtJob = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.listJobs = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.btnExit = New System.Windows.Forms.ToolStripButton()
        Me.tsSpace = New System.Windows.Forms.ToolStripLabel()
        Me.tsName = New System.Windows.Forms.ToolStripLabel()
        Me.TTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnRun = New System.Windows.Forms.Button()
        Me.btnEditSchedule = New System.Windows.Forms.Button()
        Me.btnDeleteSchedule = New System.Windows.Forms.Button()
        Me.btnAddSchedule = New System.Windows.Forms.Button()
        Me.btnEditJob = New System.Windows.Forms.Button()
        Me.btnDeleteJob = New System.Windows.Forms.Button()
        Me.btnAddJob = New System.Windows.Forms.Button()
        Me.timerLoad = New System.Windows.Forms.Timer(Me.components)
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        CType(Me.dgvBackups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnBackup
        '
        Me.btnBackup.Location = New System.Drawing.Point(506, 355)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(52, 21)
        Me.btnBackup.TabIndex = 0
        Me.btnBackup.Text = "Test"
        Me.btnBackup.UseVisualStyleBackColor = True
        Me.btnBackup.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label1.Location = New System.Drawing.Point(13, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Jobs"
        '
        'dgvBackups
        '
        Me.dgvBackups.AllowUserToAddRows = False
        Me.dgvBackups.AllowUserToDeleteRows = False
        Me.dgvBackups.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvBackups.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvBackups.BackgroundColor = System.Drawing.Color.White
        Me.dgvBackups.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.AliceBlue
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvBackups.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dgvBackups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBackups.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Type, Me.FileLocation, Me.ZipName})
        Me.dgvBackups.GridColor = System.Drawing.Color.LightGray
        Me.dgvBackups.Location = New System.Drawing.Point(11, 154)
        Me.dgvBackups.MultiSelect = False
        Me.dgvBackups.Name = "dgvBackups"
        Me.dgvBackups.ReadOnly = True
        Me.dgvBackups.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.AliceBlue
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvBackups.RowHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.dgvBackups.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBackups.Size = New System.Drawing.Size(558, 128)
        Me.dgvBackups.TabIndex = 6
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
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label2.Location = New System.Drawing.Point(8, 303)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Schedule"
        '
        'txtJob
        '
        Me.txtJob.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtJob.BackColor = System.Drawing.Color.White
        Me.txtJob.Location = New System.Drawing.Point(11, 322)
        Me.txtJob.Multiline = True
        Me.txtJob.Name = "txtJob"
        Me.txtJob.ReadOnly = True
        Me.txtJob.Size = New System.Drawing.Size(558, 34)
        Me.txtJob.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(77, 305)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "( for selected Job)"
        '
        'listJobs
        '
        Me.listJobs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.listJobs.FormattingEnabled = True
        Me.listJobs.Location = New System.Drawing.Point(11, 85)
        Me.listJobs.Name = "listJobs"
        Me.listJobs.Size = New System.Drawing.Size(558, 56)
        Me.listJobs.TabIndex = 15
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(65, 362)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(452, 12)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "ZipBackUp includes parts of the 7-Zip program, licenced under the GNU LGPL license. See www.7-zip.org." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tsMain
        '
        Me.tsMain.BackColor = System.Drawing.Color.White
        Me.tsMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExit, Me.tsSpace, Me.tsName, Me.btnHelp})
        Me.tsMain.Location = New System.Drawing.Point(0, 0)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(582, 39)
        Me.tsMain.Stretch = True
        Me.tsMain.TabIndex = 17
        Me.tsMain.Text = "ToolStrip1"
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(61, 36)
        Me.btnExit.Text = "Exit"
        '
        'tsSpace
        '
        Me.tsSpace.Name = "tsSpace"
        Me.tsSpace.Size = New System.Drawing.Size(0, 36)
        '
        'tsName
        '
        Me.tsName.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsName.ForeColor = System.Drawing.Color.SteelBlue
        Me.tsName.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsName.Name = "tsName"
        Me.tsName.Padding = New System.Windows.Forms.Padding(300, 0, 0, 0)
        Me.tsName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tsName.Size = New System.Drawing.Size(416, 36)
        Me.tsName.Text = "ZipBackUp"
        '
        'btnRun
        '
        Me.btnRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRun.Image = My.Resources.Resources.Wizard_16x16
        Me.btnRun.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRun.Location = New System.Drawing.Point(248, 294)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(80, 25)
        Me.btnRun.TabIndex = 18
        Me.btnRun.Text = "Run Now"
        Me.btnRun.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.TTip.SetToolTip(Me.btnRun, "This runs the selected backup job, whether there is a schedule defined or not." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'btnEditSchedule
        '
        Me.btnEditSchedule.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditSchedule.Image = My.Resources.Resources.Edit_16x16
        Me.btnEditSchedule.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEditSchedule.Location = New System.Drawing.Point(437, 294)
        Me.btnEditSchedule.Name = "btnEditSchedule"
        Me.btnEditSchedule.Size = New System.Drawing.Size(63, 25)
        Me.btnEditSchedule.TabIndex = 11
        Me.btnEditSchedule.Text = "Edit"
        Me.btnEditSchedule.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.TTip.SetToolTip(Me.btnEditSchedule, "Edit an existing Schedule. Note that the full Scheduled Tasks form will be used wi" &
        "th many more features than the simple one which was used to define the task origi" &
        "nally")
        Me.btnEditSchedule.UseVisualStyleBackColor = True
        '
        'btnDeleteSchedule
        '
        Me.btnDeleteSchedule.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteSchedule.Image = My.Resources.Resources.Cancel_16x16
        Me.btnDeleteSchedule.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeleteSchedule.Location = New System.Drawing.Point(506, 294)
        Me.btnDeleteSchedule.Name = "btnDeleteSchedule"
        Me.btnDeleteSchedule.Size = New System.Drawing.Size(63, 25)
        Me.btnDeleteSchedule.TabIndex = 10
        Me.btnDeleteSchedule.Text = "Delete"
        Me.btnDeleteSchedule.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.TTip.SetToolTip(Me.btnDeleteSchedule, "Deletes the task")
        Me.btnDeleteSchedule.UseVisualStyleBackColor = True
        '
        'btnAddSchedule
        '
        Me.btnAddSchedule.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddSchedule.Image = My.Resources.Resources.Add_16x16
        Me.btnAddSchedule.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddSchedule.Location = New System.Drawing.Point(368, 294)
        Me.btnAddSchedule.Name = "btnAddSchedule"
        Me.btnAddSchedule.Size = New System.Drawing.Size(63, 25)
        Me.btnAddSchedule.TabIndex = 9
        Me.btnAddSchedule.Text = "Add"
        Me.btnAddSchedule.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.TTip.SetToolTip(Me.btnAddSchedule, "Add a Schedule")
        Me.btnAddSchedule.UseVisualStyleBackColor = True
        '
        'btnEditJob
        '
        Me.btnEditJob.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditJob.Image = My.Resources.Resources.Edit_16x16
        Me.btnEditJob.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEditJob.Location = New System.Drawing.Point(437, 55)
        Me.btnEditJob.Name = "btnEditJob"
        Me.btnEditJob.Size = New System.Drawing.Size(63, 25)
        Me.btnEditJob.TabIndex = 5
        Me.btnEditJob.Text = "Edit"
        Me.btnEditJob.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEditJob.UseVisualStyleBackColor = True
        '
        'btnDeleteJob
        '
        Me.btnDeleteJob.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteJob.Image = My.Resources.Resources.Cancel_16x16
        Me.btnDeleteJob.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeleteJob.Location = New System.Drawing.Point(506, 55)
        Me.btnDeleteJob.Name = "btnDeleteJob"
        Me.btnDeleteJob.Size = New System.Drawing.Size(63, 25)
        Me.btnDeleteJob.TabIndex = 4
        Me.btnDeleteJob.Text = "Delete"
        Me.btnDeleteJob.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDeleteJob.UseVisualStyleBackColor = True
        '
        'btnAddJob
        '
        Me.btnAddJob.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddJob.Image = My.Resources.Resources.Add_16x16
        Me.btnAddJob.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddJob.Location = New System.Drawing.Point(368, 55)
        Me.btnAddJob.Name = "btnAddJob"
        Me.btnAddJob.Size = New System.Drawing.Size(63, 25)
        Me.btnAddJob.TabIndex = 3
        Me.btnAddJob.Text = "Add"
        Me.btnAddJob.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAddJob.UseVisualStyleBackColor = True
        '
        'timerLoad
        '
        Me.timerLoad.Interval = 1000
        '
        'btnHelp
        '
        Me.btnHelp.Image = My.Resources.Resources.Question_32x32
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(68, 36)
        Me.btnHelp.Text = "Help"
        Me.btnHelp.ToolTipText = "Displays documetation"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(582, 385)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.listJobs)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnEditSchedule)
        Me.Controls.Add(Me.btnDeleteSchedule)
        Me.Controls.Add(Me.btnAddSchedule)
        Me.Controls.Add(Me.txtJob)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dgvBackups)
        Me.Controls.Add(Me.btnEditJob)
        Me.Controls.Add(Me.btnDeleteJob)
        Me.Controls.Add(Me.btnAddJob)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnBackup)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(587, 417)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZipBackUp"
        CType(Me.dgvBackups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnAddJob As System.Windows.Forms.Button
    Friend WithEvents btnDeleteJob As System.Windows.Forms.Button
    Friend WithEvents btnEditJob As System.Windows.Forms.Button
    Friend WithEvents dgvBackups As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtJob As System.Windows.Forms.TextBox
    Friend WithEvents btnEditSchedule As System.Windows.Forms.Button
    Friend WithEvents btnDeleteSchedule As System.Windows.Forms.Button
    Friend WithEvents btnAddSchedule As System.Windows.Forms.Button
    Friend WithEvents Type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FileLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ZipName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents listJobs As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents tsSpace As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TTip As System.Windows.Forms.ToolTip
    Friend WithEvents timerLoad As System.Windows.Forms.Timer
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton

End Class
