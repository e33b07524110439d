Imports System.Windows.Forms
Imports Microsoft.Win32.TaskScheduler
Imports Xunit
Imports ZipBackUp

Public Class ScheduleTests
    <Fact>
    Sub ScheduleIsAddedEditedAndDeletedForTheSelectedJob()
        ' A job with no items is enough for the schedule buttons.
        WriteJobs(("Timed", {{"Items", "0"}, {"BackupType", "Folder"}, {"BackupLocation", "/b"}}))
        Using ts As New TaskService()
            ' Removes any task left under the job's name, without error if none exists, so the
            ' form starts with no schedule.
            ts.RootFolder.DeleteTask("Timed", False)
        End Using
        Dim main = Forms.frmMain
        Try
            Run(Sub()
                    main.Show()
                    main.listJobs.SelectedIndex = 0
                    Assert.Equal("No Scheduled Task defined", main.txtJob.Text)
                End Sub)
            ' The handler fills and saves the task form that opens while btnAddSchedule_Click
            ' runs.
            Meanwhile(Sub(task As frmTask)
                          task.dtpTime.Value = Today.AddHours(14).AddMinutes(30)
                          Click(task, "btnSave_Click")
                      End Sub, Sub() Click(main, "btnAddSchedule_Click"))
            ' The summary starts with the time and frequency and ends with the quoted job name.
            Assert.StartsWith("At 14:30 every day", main.txtJob.Text)
            Assert.EndsWith(" ""Timed""", main.txtJob.Text)
            ' Once a schedule exists, Add is disabled and Edit and Delete are enabled.
            Assert.Equal({False, True, True}, {main.btnAddSchedule.Enabled, main.btnEditSchedule.Enabled, main.btnDeleteSchedule.Enabled})
            Meanwhile(Sub(task As frmTask)
                          ' The edit form reloads the saved 14:30.
                          Assert.Equal(Today.AddHours(14).AddMinutes(30).TimeOfDay, task.dtpTime.Value.TimeOfDay)
                          task.dtpTime.Value = Today.AddHours(9).AddMinutes(15)
                          task.radWeekly.Checked = True
                          Click(task, "btnSave_Click")
                      End Sub, Sub() Click(main, "btnEditSchedule_Click"))
            ' A weekly schedule is saved for today's weekday.
            Assert.StartsWith("At 09:15 every " & Today.DayOfWeek.ToString(), main.txtJob.Text)
            ' Answering Yes to the confirmation deletes the task and clears the summary.
            Assert.Equal({"Are you sure you want to Delete this Scheduled Task?"}, Answering(DialogResult.Yes, Sub() Click(main, "btnDeleteSchedule_Click")))
            Assert.Equal("No Scheduled Task defined", main.txtJob.Text)
        Finally
            CloseForms()
        End Try
    End Sub
End Class
