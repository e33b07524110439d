<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgStop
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProgStop))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtProg = New System.Windows.Forms.TextBox()
        Me.cbStartProg = New System.Windows.Forms.Button()
        Me.btnCloseProg = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.BtnExitCopy = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(362, 202)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(152, 226)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Program Name"
        '
        'txtProg
        '
        Me.txtProg.Location = New System.Drawing.Point(111, 244)
        Me.txtProg.Name = "txtProg"
        Me.txtProg.Size = New System.Drawing.Size(158, 20)
        Me.txtProg.TabIndex = 0
        '
        'cbStartProg
        '
        Me.cbStartProg.Location = New System.Drawing.Point(200, 270)
        Me.cbStartProg.Name = "cbStartProg"
        Me.cbStartProg.Size = New System.Drawing.Size(69, 26)
        Me.cbStartProg.TabIndex = 2
        Me.cbStartProg.Text = "Start"
        Me.cbStartProg.UseVisualStyleBackColor = True
        '
        'btnCloseProg
        '
        Me.btnCloseProg.Location = New System.Drawing.Point(111, 270)
        Me.btnCloseProg.Name = "btnCloseProg"
        Me.btnCloseProg.Size = New System.Drawing.Size(69, 26)
        Me.btnCloseProg.TabIndex = 1
        Me.btnCloseProg.Text = "Stop"
        Me.btnCloseProg.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(91, 418)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(198, 26)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Exit without copying program name"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'BtnExitCopy
        '
        Me.BtnExitCopy.Location = New System.Drawing.Point(91, 377)
        Me.BtnExitCopy.Name = "BtnExitCopy"
        Me.BtnExitCopy.Size = New System.Drawing.Size(198, 26)
        Me.BtnExitCopy.TabIndex = 3
        Me.BtnExitCopy.Text = "Exit and copy program name to job"
        Me.BtnExitCopy.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(42, 313)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(297, 57)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "NOTE:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It is best NOT to leave the program you want to close minimised to the t" & _
            "askbar. A minimised program has to be killed, rather than shut down gracefully."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmProgStop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(381, 463)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.BtnExitCopy)
        Me.Controls.Add(Me.cbStartProg)
        Me.Controls.Add(Me.btnCloseProg)
        Me.Controls.Add(Me.txtProg)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmProgStop"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Find name of program to stop/start"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtProg As System.Windows.Forms.TextBox
    Friend WithEvents cbStartProg As System.Windows.Forms.Button
    Friend WithEvents btnCloseProg As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents BtnExitCopy As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
