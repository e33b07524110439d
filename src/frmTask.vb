Imports Microsoft.Win32.TaskScheduler

Public Class frmTask

    ''' <summary>"New" or "Edit", set by the caller before the form loads. Edit shows the job's current schedule.</summary>
    Public mstrMode As String
    ''' <summary>The job to schedule. The scheduled task has the job's name, which frmMain looks it up by.</summary>
    Public mstrJob As String

    Private Sub frmTask_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTitle.Text = "Schedule " & mstrJob
        ' A new schedule starts at the next whole hour, repeated daily (the designer checks Daily).
        dtpDate.Value = Now.Date
        dtpTime.Value = Now.Date.AddHours(Now.Hour + 1)
        If mstrMode = "Edit" Then
            Using ts As New TaskService()
                Dim ourTask = ts.GetTask(mstrJob)
                ' Only the first trigger is shown; Save replaces all triggers with one.
                If ourTask IsNot Nothing AndAlso ourTask.Definition.Triggers.Count > 0 Then
                    Dim firstTrigger As Trigger = ourTask.Definition.Triggers(0)
                    dtpDate.Value = firstTrigger.StartBoundary.Date
                    dtpTime.Value = firstTrigger.StartBoundary
                    If TypeOf firstTrigger Is WeeklyTrigger Then radWeekly.Checked = True
                End If
            End Using
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Seconds are dropped, so the task starts on the minute shown.
        Dim startTime As DateTime = dtpDate.Value.Date.AddHours(dtpTime.Value.Hour).AddMinutes(dtpTime.Value.Minute)
        Using ts As New TaskService()
            Dim definition As TaskDefinition = ts.NewTask()
            If radWeekly.Checked Then
                ' DayOfWeek counts from Sunday = 0 and DaysOfTheWeek from Sunday = 1, doubling each day.
                definition.Triggers.Add(New WeeklyTrigger With {.StartBoundary = startTime, .DaysOfWeek = CType(1 << startTime.DayOfWeek, DaysOfTheWeek), .WeeksInterval = 1})
            Else
                definition.Triggers.Add(New DailyTrigger With {.StartBoundary = startTime, .DaysInterval = 1})
            End If
            ' One command-line argument, the job name, makes frmMain run that job and close.
            definition.Actions.Add(New ExecAction(Application.ExecutablePath, """" & mstrJob & """", Application.StartupPath))
            ' Registering under the same name replaces any earlier schedule of this job.
            ts.RootFolder.RegisterTaskDefinition(mstrJob, definition)
        End Using
        Me.Close()
    End Sub
End Class
