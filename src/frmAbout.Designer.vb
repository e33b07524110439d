<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.pnlEval = New System.Windows.Forms.Panel()
        Me.ProgBar = New ZipBackUp.ProgressBarColor()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnPurchase = New System.Windows.Forms.Button()
        Me.btnLicense = New System.Windows.Forms.Button()
        Me.btnEval = New System.Windows.Forms.Button()
        Me.lblRemaining = New System.Windows.Forms.Label()
        Me.lblExpired = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblLicense = New System.Windows.Forms.Label()
        Me.linkJaldelio = New System.Windows.Forms.LinkLabel()
        Me.lblClick = New System.Windows.Forms.Label()
        Me.Timr = New System.Windows.Forms.Timer(Me.components)
        Me.picHelp = New System.Windows.Forms.PictureBox()
        Me.pnlEval.SuspendLayout()
        CType(Me.picHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlEval
        '
        Me.pnlEval.BackColor = System.Drawing.Color.White
        Me.pnlEval.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEval.Controls.Add(Me.ProgBar)
        Me.pnlEval.Controls.Add(Me.btnExit)
        Me.pnlEval.Controls.Add(Me.btnPurchase)
        Me.pnlEval.Controls.Add(Me.btnLicense)
        Me.pnlEval.Controls.Add(Me.btnEval)
        Me.pnlEval.Controls.Add(Me.lblRemaining)
        Me.pnlEval.Controls.Add(Me.lblExpired)
        Me.pnlEval.Location = New System.Drawing.Point(0, 156)
        Me.pnlEval.Name = "pnlEval"
        Me.pnlEval.Size = New System.Drawing.Size(331, 250)
        Me.pnlEval.TabIndex = 0
        '
        'ProgBar
        '
        Me.ProgBar.Color = System.Drawing.Color.SteelBlue
        Me.ProgBar.DrawEveryFrame = True
        Me.ProgBar.Location = New System.Drawing.Point(14, 10)
        Me.ProgBar.Maximum = 30
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Rec = New System.Drawing.Rectangle(0, 0, 199, 21)
        Me.ProgBar.Size = New System.Drawing.Size(304, 25)
        Me.ProgBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgBar.TabIndex = 7
        Me.ProgBar.Value = 20
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(14, 198)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(304, 32)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Exit program"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnPurchase
        '
        Me.btnPurchase.Location = New System.Drawing.Point(14, 153)
        Me.btnPurchase.Name = "btnPurchase"
        Me.btnPurchase.Size = New System.Drawing.Size(304, 32)
        Me.btnPurchase.TabIndex = 4
        Me.btnPurchase.Text = "Purchase..."
        Me.btnPurchase.UseVisualStyleBackColor = True
        '
        'btnLicense
        '
        Me.btnLicense.Location = New System.Drawing.Point(14, 108)
        Me.btnLicense.Name = "btnLicense"
        Me.btnLicense.Size = New System.Drawing.Size(304, 32)
        Me.btnLicense.TabIndex = 3
        Me.btnLicense.Text = "Enter license..."
        Me.btnLicense.UseVisualStyleBackColor = True
        '
        'btnEval
        '
        Me.btnEval.Location = New System.Drawing.Point(14, 63)
        Me.btnEval.Name = "btnEval"
        Me.btnEval.Size = New System.Drawing.Size(304, 32)
        Me.btnEval.TabIndex = 2
        Me.btnEval.Text = "Click to continue evaluation"
        Me.btnEval.UseVisualStyleBackColor = True
        '
        'lblRemaining
        '
        Me.lblRemaining.Location = New System.Drawing.Point(14, 39)
        Me.lblRemaining.Name = "lblRemaining"
        Me.lblRemaining.Size = New System.Drawing.Size(304, 14)
        Me.lblRemaining.TabIndex = 0
        Me.lblRemaining.Text = "0 of 30 evaluation days remaining"
        Me.lblRemaining.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblExpired
        '
        Me.lblExpired.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpired.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblExpired.Location = New System.Drawing.Point(14, 69)
        Me.lblExpired.Name = "lblExpired"
        Me.lblExpired.Size = New System.Drawing.Size(304, 21)
        Me.lblExpired.TabIndex = 6
        Me.lblExpired.Text = "Your evaluation period has expired"
        Me.lblExpired.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.White
        Me.lblVersion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(12, 117)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(307, 15)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "Version 1.0.0"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLicense
        '
        Me.lblLicense.BackColor = System.Drawing.Color.White
        Me.lblLicense.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicense.Location = New System.Drawing.Point(12, 132)
        Me.lblLicense.Name = "lblLicense"
        Me.lblLicense.Size = New System.Drawing.Size(307, 15)
        Me.lblLicense.TabIndex = 2
        Me.lblLicense.Text = "Licensed to: Evaluation"
        Me.lblLicense.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'linkJaldelio
        '
        Me.linkJaldelio.AutoSize = True
        Me.linkJaldelio.BackColor = System.Drawing.Color.White
        Me.linkJaldelio.Location = New System.Drawing.Point(5, 168)
        Me.linkJaldelio.Name = "linkJaldelio"
        Me.linkJaldelio.Size = New System.Drawing.Size(129, 13)
        Me.linkJaldelio.TabIndex = 3
        Me.linkJaldelio.TabStop = True
        Me.linkJaldelio.Text = "http://www.jaldelio.com"
        '
        'lblClick
        '
        Me.lblClick.AutoSize = True
        Me.lblClick.BackColor = System.Drawing.Color.White
        Me.lblClick.ForeColor = System.Drawing.Color.Gray
        Me.lblClick.Location = New System.Drawing.Point(249, 168)
        Me.lblClick.Name = "lblClick"
        Me.lblClick.Size = New System.Drawing.Size(70, 13)
        Me.lblClick.TabIndex = 4
        Me.lblClick.Text = "Click to close"
        '
        'picHelp
        '
        Me.picHelp.BackColor = System.Drawing.Color.Transparent
        Me.picHelp.Image = My.Resources.Resources.Question_16x16
        Me.picHelp.Location = New System.Drawing.Point(301, 50)
        Me.picHelp.Name = "picHelp"
        Me.picHelp.Size = New System.Drawing.Size(18, 18)
        Me.picHelp.TabIndex = 5
        Me.picHelp.TabStop = False
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(331, 406)
        Me.ControlBox = False
        Me.Controls.Add(Me.picHelp)
        Me.Controls.Add(Me.pnlEval)
        Me.Controls.Add(Me.lblClick)
        Me.Controls.Add(Me.linkJaldelio)
        Me.Controls.Add(Me.lblLicense)
        Me.Controls.Add(Me.lblVersion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TransparencyKey = System.Drawing.Color.WhiteSmoke
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.pnlEval.ResumeLayout(False)
        CType(Me.picHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlEval As System.Windows.Forms.Panel
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblLicense As System.Windows.Forms.Label
    Friend WithEvents linkJaldelio As System.Windows.Forms.LinkLabel
    Friend WithEvents lblClick As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnPurchase As System.Windows.Forms.Button
    Friend WithEvents btnLicense As System.Windows.Forms.Button
    Friend WithEvents btnEval As System.Windows.Forms.Button
    Friend WithEvents lblRemaining As System.Windows.Forms.Label
    Friend WithEvents lblExpired As System.Windows.Forms.Label
    Friend WithEvents Timr As System.Windows.Forms.Timer
    Friend WithEvents ProgBar As ZipBackUp.ProgressBarColor
    Friend WithEvents picHelp As System.Windows.Forms.PictureBox

End Class
