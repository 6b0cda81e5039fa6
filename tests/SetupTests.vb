Imports System.IO
Imports System.Windows.Forms
Imports MySQL_BatchDumper_Setup

Public Class SetupTests

    <Fact>
    Public Sub WeiterOpensSetupAndAbbrechenEnds()
        Dim welcome As New frmSetup
        welcome.Show()
        ' Weiter hides the welcome form and opens the Setup page, found here through
        ' Application.OpenForms.
        welcome.btnWeiter.PerformClick()
        Dim page As Setup = Application.OpenForms.OfType(Of Setup).Single()
        Assert.True(page.Visible)
        Assert.False(welcome.Visible)
        page.btnExit.PerformClick()
        ' Exit ends the application, which closes both forms.
        Assert.Empty(Application.OpenForms.OfType(Of Form).Where(Function(f) TypeOf f Is Setup OrElse TypeOf f Is frmSetup))
    End Sub

    <Fact>
    Public Sub InstallWritesTheProgramAndRegistersTheService()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "setup_test_" & Guid.NewGuid().ToString("N"))
        Using page As New Setup
            ' True only when InstallUtil has exited with code 0.
            Assert.True(page.Install(folder))
        End Using
        For Each program As String In {"PN_MySQL_Backup_Srv.exe", "MySQL_BatchDumper.exe", "MySQL_BatchDumper_StartStop.exe", "MySqlConnector.dll", "Quartz.dll"}
            ' The embedded resources must match the builds in the test output folder byte for
            ' byte.
            Assert.Equal(File.ReadAllBytes(Path.Combine(Helpers.Folder, program)), File.ReadAllBytes(Path.Combine(folder, program)))
        Next
        Dim services As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ServiceControlManager")
        ' The registration file is named after the ServiceName and holds the display name, then
        ' the full path of the installed service exe.
        Assert.Equal({"ZENDAVIO MySQL Backup", Path.Combine(folder, "PN_MySQL_Backup_Srv.exe")}, File.ReadAllLines(Path.Combine(services, "PN_MySQL_Backup_Srv")))
    End Sub

End Class
