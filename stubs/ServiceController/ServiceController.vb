' Stand-in for System.ServiceProcess.ServiceController, the client of the Windows Service Control
' Manager, which Mono leaves unimplemented on Linux. It finds a service that the InstallUtil
' stand-in registered (a file named after the ServiceName in the folder ServiceControlManager of
' the common application data, holding its DisplayName and its exe) by its ServiceName or
' DisplayName, starts it with mono-service and a lock file, reports Running while the process
' named in that lock file lives and Stopped otherwise, and stops it with SIGTERM. Status is read
' afresh at every call, so Refresh has nothing to do; Dispose comes from Component, as in the original.
Imports System.IO

Namespace System.ServiceProcess

    Public Enum ServiceControllerStatus
        Stopped = 1
        StartPending = 2
        StopPending = 3
        Running = 4
        ContinuePending = 5
        PausePending = 6
        Paused = 7
    End Enum

    Public Class ServiceController
        Inherits ComponentModel.Component

        Private ReadOnly imagePath As String
        Private ReadOnly lockFile As String
        Public Sub New(name As String)
            Dim services As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ServiceControlManager")
            For Each service As String In If(Directory.Exists(services), Directory.GetFiles(services), {})
                Dim displayNameAndExe As String() = File.ReadAllLines(service)
                If String.Compare(Path.GetFileName(service), name, True) = 0 OrElse displayNameAndExe(0) = name Then
                    imagePath = displayNameAndExe(1)
                    lockFile = Path.Combine(Path.GetTempPath(), Path.GetFileName(service) & ".lock")
                End If
            Next
            If imagePath Is Nothing Then Throw New InvalidOperationException("Service " & name & " was not found on computer '.'.")
        End Sub

        Public ReadOnly Property Status As ServiceControllerStatus
            Get
                If File.Exists(lockFile) AndAlso Directory.Exists("/proc/" & File.ReadAllText(lockFile).Trim()) Then
                    Return ServiceControllerStatus.Running
                End If
                Return ServiceControllerStatus.Stopped
            End Get
        End Property

        Public Sub Refresh()
        End Sub

        Public Sub Start()
            Run("mono-service", String.Format("-l:""{0}"" -d:""{1}"" ""{2}""", lockFile, Path.GetDirectoryName(imagePath), imagePath))
        End Sub

        Public Sub [Stop]()
            Run("kill", "-TERM " & File.ReadAllText(lockFile).Trim())
        End Sub

        Private Shared Sub Run(fileName As String, arguments As String)
            Process.Start(New ProcessStartInfo(fileName, arguments) With {.UseShellExecute = False}).WaitForExit()
        End Sub

    End Class
End Namespace
