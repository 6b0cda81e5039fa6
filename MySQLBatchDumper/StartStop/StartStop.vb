Imports System.ServiceProcess

''' <summary>
''' Run by the tray program with "Start" or "Stop": starts or stops the backup service. Errors go to
''' Error.txt beside the program.
''' </summary>
Module StartStop

    Sub Main(args As String())
        Try
            Dim service As New ServiceController("ZENDAVIO MySQL Backup")
            If args(0) = "Start" Then
                service.Start()
            ElseIf args(0) = "Stop" Then
                service.Stop()
            End If
        Catch ex As Exception
            IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Error.txt"),
                                  vbCrLf & Now & " " & ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub

End Module
