Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one UI thread (their default instances live there), answers the
''' message boxes they show, and calls their event handlers as a click would.
''' </summary>
Module Ui
    Private ReadOnly Host As Control = StartHost()

    Private Function StartHost() As Control
        Dim ready As New ManualResetEvent(False)
        Dim uiHost As Control = Nothing
        Dim uiThread As New Thread(Sub()
                                       uiHost = New Control()
                                       Dim handle = uiHost.Handle
                                       ready.Set()
                                       Application.Run()
                                   End Sub)
        uiThread.IsBackground = True
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.Start()
        ready.WaitOne()
        ' As frmAbout does first at every start.
        ZipBackUp.gstrAppPath = ZipBackUp.My.Application.Info.DirectoryPath
        Return uiHost
    End Function

    Sub Run(action As Action)
        Host.Invoke(action)
    End Sub

    ''' <summary>Runs the action on the UI thread; each form that opens meanwhile is handed to handle once.</summary>
    Sub Meanwhile(handle As Action(Of Form), action As Action)
        Run(Sub()
                Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
                Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                AddHandler timer.Tick,
                    Sub()
                        For Each opened As Form In Application.OpenForms.Cast(Of Form).ToList()
                            If opened.Visible AndAlso seen.Add(opened) Then handle(opened)
                        Next
                    End Sub
                timer.Start()
                Try
                    action()
                Finally
                    timer.Dispose()
                End Try
            End Sub)
    End Sub

    ''' <summary>Runs the action on the UI thread, answering each message box; returns their texts.</summary>
    Function Answering(answer As DialogResult, action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Meanwhile(Sub(box)
                      If box.GetType().Name <> "MessageBoxForm" Then Return
                      texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                      box.DialogResult = answer
                  End Sub, action)
        Return texts
    End Function

    ''' <summary>Calls a form's private handler or method, e.g. Click(frm, "btnSave_Click").</summary>
    Function Click(target As Object, method As String, ParamArray args As Object()) As Object
        Dim info = target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance)
        If args.Length = 0 AndAlso info.GetParameters().Length = 2 Then args = {Nothing, EventArgs.Empty}
        Try
            Return info.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Sub SetField(target As Object, field As String, value As Object)
        target.GetType().GetField(field, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
    End Sub

    ''' <summary>Closes and drops every default form instance so the next test starts afresh.</summary>
    Sub CloseForms()
        Run(Sub()
                For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                    open.Dispose()
                Next
            End Sub)
    End Sub

    ReadOnly Property Forms As ZipBackUp.My.MyProject.MyForms
        Get
            Return CType(Host.Invoke(Function() ZipBackUp.My.MyProject.Forms), ZipBackUp.My.MyProject.MyForms)
        End Get
    End Property

    ReadOnly Property AppPath As String
        Get
            Return ZipBackUp.My.Application.Info.DirectoryPath
        End Get
    End Property

    ReadOnly Property JobsFile As String
        Get
            Return Path.Combine(AppPath, "BackupJobs.xml")
        End Get
    End Property

    ''' <summary>Writes BackupJobs.xml with one section per job, as name/value pairs.</summary>
    Sub WriteJobs(ParamArray jobs As (Name As String, Entries As String(,))())
        Dim root As New XElement("profile")
        For Each job In jobs
            Dim section As New XElement("section", New XAttribute("name", job.Name))
            For i = 0 To job.Entries.GetLength(0) - 1
                section.Add(New XElement("entry", New XAttribute("name", job.Entries(i, 0)), job.Entries(i, 1)))
            Next
            root.Add(section)
        Next
        root.Save(JobsFile)
    End Sub

    ''' <summary>The job's entries as read back from BackupJobs.xml; Nothing when the job is missing.</summary>
    Function ReadJob(name As String) As Dictionary(Of String, String)
        If Not File.Exists(JobsFile) Then Return Nothing
        Dim section = XElement.Load(JobsFile).Elements("section").FirstOrDefault(Function(s) CStr(s.@name) = name)
        If section Is Nothing Then Return Nothing
        Return section.Elements("entry").ToDictionary(Function(e) CStr(e.@name), Function(e) e.Value)
    End Function

    ''' <summary>
    ''' Starts a waiting program named holdopen.exe (a copy of sleep) and puts first on PATH a
    ''' holdopen.exe and a holdopen that write the returned marker file, so that starting it by name
    ''' is seen.
    ''' </summary>
    Function StartHoldOpen(ByRef marker As String) As Process
        Dim onPath = NewFolder()
        marker = Path.Combine(onPath, "started")
        For Each name In {"holdopen.exe", "holdopen"}
            File.WriteAllText(Path.Combine(onPath, name), "#!/bin/sh" & vbLf & "echo started > '" & marker & "'" & vbLf)
        Next
        Process.Start("chmod", "+x '" & Path.Combine(onPath, "holdopen.exe") & "' '" & Path.Combine(onPath, "holdopen") & "'").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", onPath & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return StartWaiting("holdopen.exe")
    End Function

    ''' <summary>Starts a copy of sleep under the given name, waiting ten minutes.</summary>
    Function StartWaiting(name As String) As Process
        Dim running = Path.Combine(NewFolder(), name)
        File.Copy("/bin/sleep", running)
        Process.Start("chmod", "+x '" & running & "'").WaitForExit()
        Return Process.Start(New ProcessStartInfo(running, "600") With {.UseShellExecute = False})
    End Function

    Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "zbu-test-" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(folder)
        Return folder
    End Function
End Module
