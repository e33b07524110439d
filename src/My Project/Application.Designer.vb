Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            ' The licence/evaluation screen opens the program and hands over to frmMain, staying
            ' hidden in evaluation; closing the main window ends the program in every mode.
            Dim about As Global.ZipBackUp.frmAbout = Global.ZipBackUp.frmAbout
            Me.MainForm = about
            AddHandler Global.ZipBackUp.frmMain.FormClosed, Sub() If Not about.IsDisposed Then about.Close()
        End Sub

    End Class

End Namespace
