' Stand-in for Microsoft.Win32.TaskScheduler: the served package needs the Windows Task Scheduler
' service, which this machine lacks. RegisterTaskDefinition keeps the task as a readable text file
' under the Tasks folder in the program's folder, at the task's path, as Windows keeps its tasks.
Imports System.IO

Namespace Microsoft.Win32.TaskScheduler

    Public Enum TaskRunLevel
        LUA
        Highest
    End Enum

    Public Enum TaskLogonType
        None
        Group
    End Enum

    Public Enum TaskInstancesPolicy
        IgnoreNew
        Parallel
    End Enum

    Public Class RegistrationInfo
        Public Property Description As String
        Public Property Author As String
    End Class

    Public Class TaskPrincipal
        Public Property RunLevel As TaskRunLevel
        Public Property GroupId As String
        Public Property LogonType As TaskLogonType
    End Class

    Public Class TaskSettings
        Public Property DisallowStartIfOnBatteries As Boolean
        Public Property StopIfGoingOnBatteries As Boolean
        Public Property MultipleInstances As TaskInstancesPolicy
        Public Property AllowDemandStart As Boolean
        Public Property StartWhenAvailable As Boolean
        Public Property ExecutionTimeLimit As TimeSpan
    End Class

    Public Class ExecAction
        Public Property Path As String

        ''' <summary>
        ''' The arguments and working directory are dropped in this stub, unlike the library's
        ''' ExecAction, which keeps them as its Arguments and WorkingDirectory properties.
        ''' </summary>
        Public Sub New(ByVal path As String, ByVal arguments As String, ByVal workingDirectory As String)
            Me.Path = path
        End Sub
    End Class

    Public Class LogonTrigger
        Public Property Delay As TimeSpan
    End Class

    Public Class TriggerCollection
        Inherits List(Of LogonTrigger)

        Public Shadows Function Add(ByVal trigger As LogonTrigger) As LogonTrigger
            MyBase.Add(trigger)
            Return trigger
        End Function
    End Class

    Public Class TaskDefinition
        Public ReadOnly Property RegistrationInfo As New RegistrationInfo
        Public ReadOnly Property Principal As New TaskPrincipal
        Public ReadOnly Property Settings As New TaskSettings
        Public ReadOnly Property Actions As New List(Of ExecAction)
        Public ReadOnly Property Triggers As New TriggerCollection
    End Class

    Public Class TaskFolder

        ''' <summary>
        ''' This stub returns nothing, unlike the library's RegisterTaskDefinition, which registers
        ''' the task with the Task Scheduler and returns the registered Task.
        ''' </summary>
        Public Sub RegisterTaskDefinition(ByVal path As String, ByVal definition As TaskDefinition)
            Dim file As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Tasks", path.TrimStart("\"c).Replace("\"c, System.IO.Path.DirectorySeparatorChar))
            Directory.CreateDirectory(System.IO.Path.GetDirectoryName(file))
            Dim lines As New List(Of String) From {
                "Path=" & path,
                "Description=" & definition.RegistrationInfo.Description,
                "Author=" & definition.RegistrationInfo.Author,
                "RunLevel=" & definition.Principal.RunLevel.ToString(),
                "GroupId=" & definition.Principal.GroupId,
                "LogonType=" & definition.Principal.LogonType.ToString(),
                "DisallowStartIfOnBatteries=" & definition.Settings.DisallowStartIfOnBatteries,
                "StopIfGoingOnBatteries=" & definition.Settings.StopIfGoingOnBatteries,
                "MultipleInstances=" & definition.Settings.MultipleInstances.ToString(),
                "AllowDemandStart=" & definition.Settings.AllowDemandStart,
                "StartWhenAvailable=" & definition.Settings.StartWhenAvailable,
                "ExecutionTimeLimit=" & definition.Settings.ExecutionTimeLimit.ToString()}
            lines.AddRange(definition.Actions.Select(Function(action) "Action=" & action.Path))
            lines.AddRange(definition.Triggers.Select(Function(trigger) "LogonTrigger.Delay=" & trigger.Delay.ToString()))
            System.IO.File.WriteAllLines(file, lines)
        End Sub

    End Class

    Public Class TaskService
        Implements IDisposable

        Public ReadOnly Property RootFolder As New TaskFolder

        Public Function NewTask() As TaskDefinition
            Return New TaskDefinition
        End Function

        ' The real service holds a connection to the Task Scheduler; this one holds nothing to release.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
