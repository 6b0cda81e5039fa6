' Runs a hidden form whose only visible part is a tray icon that reports the state of a Windows
' service and offers menu commands around it. On load, the form hides itself, registers the
' program to start at logon, and fills the icon's texts from GetServiceStatus. Hovering the icon
' or showing its balloon refreshes those texts. Start and stop commands are handed to a separate
' executable beside this one, and two further dialogs open modally. Every handler sends exceptions
' to WriteErrorLog, which appends to a size-rotated text file.
Imports System.ServiceProcess
Public Class frmMonitor

    ''' <summary>
    ''' Maps each ServiceController status to a German message, and the seven checks cover every
    ''' member of ServiceControllerStatus. A failure, such as the service not being installed on
    ''' this machine, is logged and returns an empty string, so callers show blank text instead of
    ''' throwing.
    ''' </summary>
    Private Function GetServiceStatus() As String
        Dim ServiceName As String = "ZENDAVIO MySQL Backup"

        Try
            ' The controller is disposed after each query, so every call reads the status afresh.
            Using ps As ServiceController = New ServiceController(ServiceName)
                If ps.Status = ServiceControllerStatus.Stopped Then Return "Der Dienst wird nicht ausgeführt"
                If ps.Status = ServiceControllerStatus.Running Then Return "Der Dienst wird ausgeführt"
                If ps.Status = ServiceControllerStatus.Paused Then Return "Der Dienst wurde angehalten"
                If ps.Status = ServiceControllerStatus.StopPending Then Return "Der Dienst wird beendet"
                If ps.Status = ServiceControllerStatus.StartPending Then Return "Der Dienst wird gestartet"
                If ps.Status = ServiceControllerStatus.PausePending Then Return "Das Anhalten des Dienstes steht aus"
                If ps.Status = ServiceControllerStatus.ContinuePending Then Return "Die Fortsetzung des Dienstes steht aus"
            End Using

        Catch ex As Exception
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
            Return ""
        End Try
    End Function

    Private Sub frmMonitor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Hiding the window, making it fully transparent and removing it from the taskbar
            ' leave the tray icon as the program's only surface.
            Visible = False
            Opacity = 0
            ShowInTaskbar = False

            CheckRegistryValues()
            ' Each assignment calls GetServiceStatus again, so the four texts come from four
            ' separate status reads.
            NotifyIcon1.BalloonTipTitle = GetServiceStatus()
            NotifyIcon1.BalloonTipText = GetServiceStatus()
            NotifyIcon1.Tag = GetServiceStatus()
            NotifyIcon1.Text = GetServiceStatus()
        Catch ex As Exception
            ' Only failures that escape the called methods reach here, because CheckRegistryValues
            ' and GetServiceStatus catch and log their own.
            MsgBox("ZENDAVIO MySQL-Backup kann nicht gestartet werden", MsgBoxStyle.Exclamation)
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub

    Private Sub CheckRegistryValues()

        Try
            Dim Reg As Microsoft.Win32.RegistryKey
            Dim strValue As Object
            Dim Path As String = ""

            Reg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run\", False)
            ' The String.Empty default makes a missing value behave like an empty one, so either
            ' case triggers the registration below.
            strValue = Reg.GetValue("PN_MySQL_Backup", String.Empty)
            Reg.Close()
            Path = strValue

            If Path = "" Then
                Dim regKey As Microsoft.Win32.RegistryKey
                regKey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
                ' The entry assembly path is wrapped in quotes so that a path containing spaces is
                ' read as one command when Windows runs the Run entries at logon. An existing
                ' non-empty value is left as it is, even if it points elsewhere.
                regKey.SetValue("PN_MySQL_Backup", """" & System.Reflection.Assembly.GetEntryAssembly().Location & """")
                regKey.Close()
            End If
        Catch ex As Exception
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub

    Private Sub StartePNMySQLBackupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartePNMySQLBackupToolStripMenuItem.Click
        Try
            ' The helper is resolved from this executable's folder and receives the quoted
            ' argument Start. Process.Start returns without waiting, so the outcome shows only on
            ' the next status refresh.
            Process.Start(System.IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "MySQL_BatchDumper_StartStop.exe"), """Start""")
        Catch ex As Exception
            MsgBox("Starten fehlgeschlagen", MsgBoxStyle.Exclamation)
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub

    Private Sub BeendePNMySQLBackupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendePNMySQLBackupToolStripMenuItem.Click
        Try
            Process.Start(System.IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "MySQL_BatchDumper_StartStop.exe"), """Stop""")
        Catch ex As Exception
            MsgBox("Beenden fehlgeschlagen", MsgBoxStyle.Exclamation)
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Try
            ' Closing this form ends the tray application. The icon is disposed first: Mono's
            ' NotifyIcon does not join the component container, and its finalizer would block the exit.
            NotifyIcon1.Dispose()
            Me.Close()
        Catch ex As Exception
            MsgBox("Beenden fehlgeschlagen", MsgBoxStyle.Exclamation)
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
            ' Closing here as well means the exit still happens when disposing the icon throws.
            Me.Close()
        End Try
    End Sub

    Private Sub ServerEinstellungenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ServerEinstellungenToolStripMenuItem.Click
        Try
            Dim ffm As Main
            ffm = New Main
            ' ShowDialog blocks this handler until the dialog closes, and any exception from the
            ' dialog is only logged.
            ffm.ShowDialog()
        Catch ex As Exception
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub

    Private Sub ZeitplanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ZeitplanToolStripMenuItem.Click
        Try
            Dim ffm As frmScheduler
            ffm = New frmScheduler
            ffm.ShowDialog()
        Catch ex As Exception
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub

    Private Sub NotifyIcon1_BalloonTipShown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyIcon1.BalloonTipShown
        Try
            NotifyIcon1.BalloonTipTitle = GetServiceStatus()
            NotifyIcon1.BalloonTipText = GetServiceStatus()
            NotifyIcon1.Tag = GetServiceStatus()
            NotifyIcon1.Text = GetServiceStatus()
        Catch ex As Exception
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Moving the pointer over the icon refreshes its tooltip text, so it reflects the service
    ''' state at the moment of hovering.
    ''' </summary>
    Private Sub NotifyIcon1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseMove
        Try
            NotifyIcon1.BalloonTipTitle = GetServiceStatus()
            NotifyIcon1.BalloonTipText = GetServiceStatus()
            NotifyIcon1.Tag = GetServiceStatus()
            NotifyIcon1.Text = GetServiceStatus()
        Catch ex As Exception
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub

    Public Sub WriteErrorLog(ByVal ErrorMessage As String)
        Try
            Dim strError As String = Application.StartupPath & "\Error.txt"
            If strError <> "" Then
                Dim fiError As New System.IO.FileInfo(strError)
                If fiError.Exists = True Then
                    ' Rotate once the log grows past 2 MiB (2 × 1024 × 1024 = 2097152 bytes); the
                    ' old content keeps a name with the date and time appended.
                    If fiError.Length > 2097152 Then
                        Dim strDatum As String = strError & "_" & Format(Now, "yyyy_MM_dd_HH_mm_ss")
                        fiError.MoveTo(strDatum)
                    End If
                End If
                Using fsError As New System.IO.FileStream(strError, IO.FileMode.OpenOrCreate, IO.FileAccess.Write), sw As New System.IO.StreamWriter(fsError)
                    ' OpenOrCreate does not truncate the file, so seeking to the end makes each
                    ' entry an append. Each entry is a blank line, the timestamp, the message and
                    ' a dashed separator.
                    sw.BaseStream.Seek(0, IO.SeekOrigin.End)
                    sw.WriteLine()
                    sw.Write(Now)
                    sw.Write(" " & ErrorMessage & vbNewLine & "---------------------------------------------------------------------------------------------------------------------------------")
                    sw.Close()
                    fsError.Close()
                End Using
            End If
        Catch ex As Exception
        End Try

    End Sub

End Class
