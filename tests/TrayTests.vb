Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports MySQL_BatchDumper

''' <summary>
''' Exercises the tray program's forms directly: the monitor with its Run entry and service menu,
''' the server and schedule settings, the number key filters and the error logs.
''' </summary>
Public Class TrayTests

    Private Const RunKey As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    ''' <summary>Registers the service built beside the tests, as Setup does with InstallUtil.</summary>
    Private Shared Sub RegisterService()
        ' Without /u, the installer classes of the service exe are registered rather than removed;
        ' a nonzero exit code fails the test.
        Dim installUtil As Process = Process.Start(New ProcessStartInfo(Path.Combine(Folder, "InstallUtil.exe"), Path.Combine(Folder, "PN_MySQL_Backup_Srv.exe")) With {.UseShellExecute = False})
        installUtil.WaitForExit()
        Assert.Equal(0, installUtil.ExitCode)
    End Sub

    <Fact>
    Public Sub StartRegistersInRunAndShowsTheServiceState()
        RegisterService()
        ' Windows always has the Run key; Mono's registry starts empty.
        Using run As RegistryKey = Registry.CurrentUser.CreateSubKey(RunKey)
            ' Removing the value first shows that loading the monitor writes it; False keeps a
            ' missing value from throwing.
            run.DeleteValue("PN_MySQL_Backup", False)
        End Using
        Using monitor As New frmMonitor
            ' Load is called by reflection, so the form is never shown.
            CallPrivate(monitor, "frmMonitor_Load", monitor, EventArgs.Empty)
            ' The service is registered but not started, so the tray text reports it as not
            ' running.
            Assert.Equal("Der Dienst wird nicht ausgeführt", monitor.NotifyIcon1.Text)
        End Using
        ' The Run value is the quoted path of the entry assembly, which under these tests is the
        ' test runner.
        Assert.Equal("""" & Reflection.Assembly.GetEntryAssembly().Location & """", Registry.CurrentUser.OpenSubKey(RunKey).GetValue("PN_MySQL_Backup"))
    End Sub

    <Fact>
    Public Sub MenuStartsAndStopsTheService()
        RegisterService()
        ' Writes a default Config.xml first, since the service reads it when it starts.
        WriteConfig()
        Using monitor As New frmMonitor
            monitor.StartePNMySQLBackupToolStripMenuItem.PerformClick()
            ' Polls the status text, for up to WaitFor's 30 seconds, until the menu's start takes
            ' effect.
            WaitFor(Function() CStr(CallPrivate(monitor, "GetServiceStatus")) = "Der Dienst wird ausgeführt")
            ' Give the service's worker thread time to start the scheduler, as a user would.
            Threading.Thread.Sleep(3000)
            monitor.BeendePNMySQLBackupToolStripMenuItem.PerformClick()
            ' Polls the same way until the status text reports the service stopped.
            WaitFor(Function() CStr(CallPrivate(monitor, "GetServiceStatus")) = "Der Dienst wird nicht ausgeführt")
        End Using
    End Sub

    <Fact>
    Public Sub BeendenClosesTheTrayProgram()
        Dim monitor As New frmMonitor
        monitor.Show()
        monitor.BeendenToolStripMenuItem.PerformClick()
        ' Beenden disposes the monitor form rather than only hiding it.
        Assert.True(monitor.IsDisposed)
    End Sub

    <Fact>
    Public Sub ServerSettingsListDatabasesAndSaveTheCheckedOne()
        ResetDatabase()
        ' With no Config.xml, the settings form falls back to the defaults checked next.
        File.Delete(ConfigFile)
        Using settings As New Main
            settings.Show()
            Assert.Equal("localhost", settings.txtIP.Text)
            Assert.Equal("80000", settings.txtCommandTimeout.Text)
            settings.txtIP.Text = Server
            settings.txtBenutzer.Text = User
            settings.txtPW.Text = Password
            settings.btnGetDB.PerformClick()
            ' Checking mysql and then the test database leaves only the test database checked, so
            ' checking one item unchecks the other.
            settings.listDB.FindItemWithText("mysql").Checked = True
            settings.listDB.FindItemWithText(Database).Checked = True
            Assert.Equal({Database}, settings.listDB.CheckedItems.Cast(Of ListViewItem).Select(Function(item) item.Text))
            settings.txtBackupPath.Text = "/tmp/sicherung"
            ' Saves through the private Write_ConfigFile, reached by reflection.
            CallPrivate(settings, "Write_ConfigFile")
        End Using
        Assert.Equal(Database, ReadConfig()("Database"))
        ' A new file gets the one-time backup as its schedule.
        Assert.Equal("Once", ReadConfig()("Backup"))

        Using settings As New Main
            settings.Show()
            Assert.Equal(Server, settings.txtIP.Text)
            ' A second form reads the saved file back into its fields and the checked database.
            Assert.Equal({Database}, settings.listDB.CheckedItems.Cast(Of ListViewItem).Select(Function(item) item.Text))
            ' Empty fields keep the saved value.
            settings.txtPW.Text = ""
            settings.txtBackupPath.Text = "/tmp/andere"
            CallPrivate(settings, "Write_ConfigFile")
        End Using
        Assert.Equal(Password, ReadConfig()("PW"))
        ' Unlike the empty password, a new backup path replaces the saved one.
        Assert.Equal("/tmp/andere", ReadConfig()("BackupPath"))
    End Sub

    <Fact>
    Public Sub ScheduleIsSavedAndShownAgainForEachLevel()
        File.Delete(ConfigFile)
        Using schedule As New frmScheduler
            schedule.Show()
            ' Showing the schedule form with no Config.xml creates the file, with Once selected.
            Assert.True(File.Exists(ConfigFile))
            Assert.True(schedule.rbOnce.Checked)
            schedule.rbWeekly.Checked = True
            schedule.cbMonday.Checked = True
            schedule.cbWednesday.Checked = True
            CallPrivate(schedule, "SaveData_XML")
        End Using
        ' Weekly keeps RepeatDay at 0 and saves each weekday box as True or False.
        Assert.Equal({"Weekly", "0", "True", "False", "True"}, {"Backup", "RepeatDay", "Monday", "Tuesday", "Wednesday"}.Select(Function(c) ReadConfig()(c).ToString()))

        Using schedule As New frmScheduler
            schedule.Show()
            Assert.True(schedule.rbWeekly.Checked)
            Assert.True(schedule.cbMonday.Checked And schedule.cbWednesday.Checked And Not schedule.cbTuesday.Checked)
            schedule.rbDaily.Checked = True
            schedule.txtDays.Text = "4"
            CallPrivate(schedule, "SaveData_XML")
        End Using
        ' Switching to Daily saves the day count and clears the weekdays, including Monday and
        ' Wednesday.
        Assert.Equal({"Daily", "4", "False", "False"}, {"Backup", "RepeatDay", "Monday", "Wednesday"}.Select(Function(c) ReadConfig()(c).ToString()))

        Using schedule As New frmScheduler
            schedule.Show()
            Assert.True(schedule.rbDaily.Checked)
            Assert.Equal("4", schedule.txtDays.Text)
            schedule.rbOnce.Checked = True
            CallPrivate(schedule, "SaveData_XML")
        End Using
        ' Switching back to Once returns RepeatDay to 0.
        Assert.Equal({"Once", "0"}, {"Backup", "RepeatDay"}.Select(Function(c) ReadConfig()(c).ToString()))
    End Sub

    <Fact>
    Public Sub NumberFieldsTakeOnlyDigits()
        Using settings As New Main, schedule As New frmScheduler
            For Each handler In {Sub(e As KeyPressEventArgs) CallPrivate(settings, "txtCommandTimeout_KeyPress", Nothing, e),
                                 Sub(e As KeyPressEventArgs) CallPrivate(schedule, "txtDays_KeyPress", Nothing, e)}
                For Each key As Char In "5" & ControlChars.Back & "a-"
                    Dim e As New KeyPressEventArgs(key)
                    handler(e)
                    ' Only digits and Backspace pass: for '5' and Backspace Handled is False, and
                    ' for 'a' and '-' it is True, so the text box drops them.
                    Assert.Equal(Not (Char.IsDigit(key) OrElse key = ControlChars.Back), e.Handled)
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub FormsLogErrorsBesideTheProgramAndRotatePastTwoMebibytes()
        Using monitor As New frmMonitor, settings As New Main, schedule As New frmScheduler
            ' Each form has its own WriteErrorLog, and each must rotate the shared Error.txt.
            AssertErrorLogRotates(AddressOf monitor.WriteErrorLog)
            AssertErrorLogRotates(AddressOf settings.WriteErrorLog)
            AssertErrorLogRotates(AddressOf schedule.WriteErrorLog)
        End Using
    End Sub

End Class
