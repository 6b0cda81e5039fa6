Imports System.IO

''' <summary>
''' Second page of the wizard: installs the program into the folder given, writing its files from
''' My.Resources, and registers the service with InstallUtil (My.Resources.ServiceInstall).
''' </summary>
Public Class Setup

    ''' <summary>
    ''' Suggests a folder named PN_MySQL_Backup under the Program Files folder; the user may edit it
    ''' before clicking Install, which reads txtPath.Text exactly as it stands.
    ''' </summary>
    Private Sub Setup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtPath.Text = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), "PN_MySQL_Backup")
    End Sub

    ' INSTALLIEREN
    Private Sub btnInstall_Click(sender As Object, e As EventArgs) Handles btnInstall.Click
        Try
            ' Install returns False when the service registration fails, which shows the second
            ' message; exceptions from writing files or starting the installer reach the Catch
            ' instead, and in both cases the form stays open so the user can try again.
            If Install(txtPath.Text) Then
                MessageBox.Show("PN MySQL Backup wurde erfolgreich installiert.", "Setup", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Closing raises FormClosed, whose handler ends the whole application.
                Me.Close()
            Else
                MessageBox.Show("Der Dienst konnte nicht installiert werden.", "Setup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("Fehler bei der Installation: " & ex.Message, "Setup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the program files into the folder, then runs the service's installation and waits
    ''' for it. Returns whether the service was installed.
    ''' </summary>
    Friend Function Install(ByVal folder As String) As Boolean
        ' Creates the folder and any missing parents; an existing folder is reused, and
        ' WriteAllBytes below overwrites files already in it.
        Directory.CreateDirectory(folder)

        ' Keys are the file names written into the folder and values the embedded bytes, so the
        ' exes and the libraries they reference end up side by side in one folder.
        Dim files As New Dictionary(Of String, Byte()) From {
            {"PN_MySQL_Backup_Srv.exe", My.Resources.PN_MySQL_Backup_Srv},
            {"MySQL_BatchDumper.exe", My.Resources.MySQL_BatchDumper},
            {"MySQL_BatchDumper_StartStop.exe", My.Resources.MySQL_BatchDumper_StartStop},
            {"InstallUtil.exe", My.Resources.InstallUtil},
            {"ServiceController.dll", My.Resources.ServiceController},
            {"UNCAccessWithCredentials.dll", My.Resources.UNCAccessWithCredentials},
            {"Quartz.dll", My.Resources.Quartz1},
            {"Common.Logging.dll", My.Resources.Common_Logging1},
            {"Common.Logging.Core.dll", My.Resources.Common_Logging_Core1},
            {"MySqlBackupNet.MySqlConnector.dll", My.Resources.MySqlBackup},
            {"MySqlConnector.dll", My.Resources.MySqlConnector},
            {"Microsoft.Bcl.AsyncInterfaces.dll", My.Resources.Microsoft_Bcl_AsyncInterfaces},
            {"Microsoft.Extensions.DependencyInjection.Abstractions.dll", My.Resources.Microsoft_Extensions_DependencyInjection_Abstractions},
            {"Microsoft.Extensions.Logging.Abstractions.dll", My.Resources.Microsoft_Extensions_Logging_Abstractions},
            {"System.Buffers.dll", My.Resources.System_Buffers},
            {"System.Diagnostics.DiagnosticSource.dll", My.Resources.System_Diagnostics_DiagnosticSource},
            {"System.Memory.dll", My.Resources.System_Memory},
            {"System.Numerics.Vectors.dll", My.Resources.System_Numerics_Vectors},
            {"System.Resources.Extensions.dll", My.Resources.System_Resources_Extensions},
            {"System.Runtime.CompilerServices.Unsafe.dll", My.Resources.System_Runtime_CompilerServices_Unsafe},
            {"System.Threading.Tasks.Extensions.dll", My.Resources.System_Threading_Tasks_Extensions}}
        ' Every file is written before the installer runs, because the installer loads the service
        ' exe, which needs its libraries in place.
        For Each programFile In files
            File.WriteAllBytes(Path.Combine(folder, programFile.Key), programFile.Value)
        Next

        ' ServiceInstall is "{0}\InstallUtil.exe {0}\{1}.exe": the program, then its argument.
        Dim command As String = String.Format(My.Resources.ServiceInstall, folder, "PN_MySQL_Backup_Srv")
        ' For the folder C:\P the command is "C:\P\InstallUtil.exe C:\P\PN_MySQL_Backup_Srv.exe";
        ' IndexOf finds the first ".exe " at the end of InstallUtil.exe, and adding 4 lands
        ' programEnd on the space after it, so the text before that space is the program path.
        Dim programEnd As Integer = command.IndexOf(".exe ") + 4
        ' The text after that space is the service exe path, quoted so that a folder containing
        ' spaces, such as one under Program Files, stays a single argument.
        Dim installUtil As Process = Process.Start(command.Substring(0, programEnd), """" & command.Substring(programEnd + 1) & """")
        installUtil.WaitForExit()
        ' Only exit code 0 counts as success; any other code makes the caller report that the
        ' service could not be installed.
        Return installUtil.ExitCode = 0
    End Function

    ' EXIT
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' Anwendung beenden
        Application.Exit()
    End Sub

    Private Sub Setup_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' frmSetup is only hidden, so closing this page ends the application.
        Application.Exit()
    End Sub
End Class
