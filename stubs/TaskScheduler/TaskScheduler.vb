' A small working replacement for the TaskScheduler NuGet package (Microsoft.Win32.TaskScheduler),
' written for this project, which runs where there is no Windows Task Scheduler service.
' Tasks registered in the root folder, with their daily/weekly triggers and program actions, are kept
' in one XML file (LocalApplicationData\TaskSchedulerStandIn\Tasks.xml), so a schedule survives a
' restart of the program. It does NOT start anything at the set time: no service reads that file.
' Other folders, other trigger and action kinds, credentials and task settings are not there.
Imports System.IO

Namespace Microsoft.Win32.TaskScheduler

    <Flags>
    Public Enum DaysOfTheWeek As Short
        Sunday = 1
        Monday = 2
        Tuesday = 4
        Wednesday = 8
        Thursday = 16
        Friday = 32
        Saturday = 64
    End Enum

    Public MustInherit Class Trigger
        Public Property StartBoundary As DateTime = DateTime.Now

        Protected Function Describe(repeatText As String) As String
            Return "At " & StartBoundary.ToString("HH:mm") & " " & repeatText & ", starting " &
                StartBoundary.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

    Public Class DailyTrigger
        Inherits Trigger
        Public Property DaysInterval As Short = 1

        Public Overrides Function ToString() As String
            Return Describe(If(DaysInterval = 1, "every day", "every " & DaysInterval & " days"))
        End Function
    End Class

    Public Class WeeklyTrigger
        Inherits Trigger
        Public Property DaysOfWeek As DaysOfTheWeek = DaysOfTheWeek.Sunday
        Public Property WeeksInterval As Short = 1

        Public Overrides Function ToString() As String
            Return Describe("every " & DaysOfWeek.ToString() & " of " & If(WeeksInterval = 1, "every week", "every " & WeeksInterval & " weeks"))
        End Function
    End Class

    Public MustInherit Class Action
    End Class

    Public Class ExecAction
        Inherits Action
        Public Property Path As String
        Public Property Arguments As String
        Public Property WorkingDirectory As String

        Public Sub New(path As String, Optional arguments As String = Nothing, Optional workingDirectory As String = Nothing)
            Me.Path = path
            Me.Arguments = arguments
            Me.WorkingDirectory = workingDirectory
        End Sub

        Public Overrides Function ToString() As String
            Return (Path & " " & Arguments).Trim()
        End Function
    End Class

    Public Class TaskDefinition
        Public ReadOnly Property Triggers As New List(Of Trigger)
        Public ReadOnly Property Actions As New List(Of Action)
    End Class

    Public Class Task
        Public ReadOnly Property Name As String
        Public ReadOnly Property Definition As TaskDefinition

        Friend Sub New(name As String, definition As TaskDefinition)
            Me.Name = name
            Me.Definition = definition
        End Sub
    End Class

    Public Class TaskFolder
        Private Shared ReadOnly StoreFile As String = Path.Combine(
            Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "TaskSchedulerStandIn", "Tasks.xml")

        ''' <summary>Creates the task, or replaces the one of the same name.</summary>
        Public Function RegisterTaskDefinition(name As String, definition As TaskDefinition) As Task
            Dim store As XElement = LoadStore()
            Dim existing As XElement = FindElement(store, name)
            If existing IsNot Nothing Then existing.Remove()
            store.Add(<Task Name=<%= name %>>
                          <%= From trigger In definition.Triggers Select TriggerToXml(trigger) %>
                          <%= From action In definition.Actions.OfType(Of ExecAction)()
                              Select <Exec Path=<%= action.Path %> Arguments=<%= action.Arguments %> WorkingDirectory=<%= action.WorkingDirectory %>/> %>
                      </Task>)
            SaveStore(store)
            Return New Task(name, definition)
        End Function

        Public Sub DeleteTask(name As String, Optional exceptionOnNotExists As Boolean = True)
            Dim store As XElement = LoadStore()
            Dim existing As XElement = FindElement(store, name)
            If existing Is Nothing Then
                If exceptionOnNotExists Then Throw New FileNotFoundException("The system cannot find the file specified.", name)
                Return
            End If
            existing.Remove()
            SaveStore(store)
        End Sub

        Friend Function GetTask(name As String) As Task
            Dim taskElement As XElement = FindElement(LoadStore(), name)
            If taskElement Is Nothing Then Return Nothing
            Dim definition As New TaskDefinition()
            For Each element As XElement In taskElement.Elements()
                Select Case element.Name.LocalName
                    Case "Daily"
                        definition.Triggers.Add(New DailyTrigger With {.StartBoundary = CDate(element.Attribute("Start")), .DaysInterval = CInt(element.Attribute("Interval"))})
                    Case "Weekly"
                        definition.Triggers.Add(New WeeklyTrigger With {.StartBoundary = CDate(element.Attribute("Start")), .DaysOfWeek = CInt(element.Attribute("Days")), .WeeksInterval = CInt(element.Attribute("Interval"))})
                    Case "Exec"
                        definition.Actions.Add(New ExecAction(element.@Path, element.@Arguments, element.@WorkingDirectory))
                End Select
            Next
            Return New Task(taskElement.@Name, definition)
        End Function

        Private Shared Function TriggerToXml(trigger As Trigger) As XElement
            Dim weekly As WeeklyTrigger = TryCast(trigger, WeeklyTrigger)
            If weekly IsNot Nothing Then
                Return <Weekly Start=<%= weekly.StartBoundary.ToString("s") %> Days=<%= CInt(weekly.DaysOfWeek) %> Interval=<%= weekly.WeeksInterval %>/>
            End If
            ' A trigger that is neither weekly nor daily throws InvalidCastException here, and
            ' actions that are not ExecAction were dropped silently above; the real library
            ' registers those kinds.
            Return <Daily Start=<%= trigger.StartBoundary.ToString("s") %> Interval=<%= DirectCast(trigger, DailyTrigger).DaysInterval %>/>
        End Function

        ' Task names are compared without regard to case, as the Windows service does.
        Private Shared Function FindElement(store As XElement, name As String) As XElement
            Return store.Elements("Task").FirstOrDefault(Function(element) String.Equals(element.@Name, name, StringComparison.OrdinalIgnoreCase))
        End Function

        Private Shared Function LoadStore() As XElement
            If File.Exists(StoreFile) Then Return XElement.Load(StoreFile)
            Return <Tasks/>
        End Function

        Private Shared Sub SaveStore(store As XElement)
            Directory.CreateDirectory(Path.GetDirectoryName(StoreFile))
            store.Save(StoreFile)
        End Sub
    End Class

    Public Class TaskService
        Implements IDisposable

        Public ReadOnly Property RootFolder As New TaskFolder()

        ''' <summary>Returns the registered task of that name, or Nothing when there is none.</summary>
        Public Function GetTask(name As String) As Task
            Return RootFolder.GetTask(name)
        End Function

        Public Function NewTask() As TaskDefinition
            Return New TaskDefinition()
        End Function

        ''' <summary>
        ''' Dispose does nothing in this stub, whereas the real TaskService releases its connection
        ''' to the Task Scheduler service.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
