Imports System.IO
Imports Quartz
Imports Quartz.Impl.Matchers
Imports PN_MySQL_Backup_Srv

''' <summary>
''' Runs the service's job, scheduler and service class in-process against the test database, then
''' checks the resulting files, tables and triggers.
''' </summary>
Public Class ServiceTests

    ''' <summary>
    ''' Each test instance gets a new random folder, so dumps from different tests stay apart.
    ''' </summary>
    Private ReadOnly BackupFolder As String = Path.Combine(Path.GetTempPath(), "backup_tests_" & Guid.NewGuid().ToString("N"))

    ''' <summary>Three older dumps whose names sort the other way round from their age, and the oldest dumps of two other databases, one whose name begins with this one's.</summary>
    Private Sub CreateOlderDumps()
        Directory.CreateDirectory(BackupFolder)
        ' Each file is dated one day earlier than the one before it: 2019_01_01 gets 31 Dec 2019,
        ' 01_02 gets 30 Dec, 01_03 gets 29 Dec, other.sql gets 28 Dec and the alt dump gets 27
        ' Dec, so by age 2019_01_01 is the newest.
        Dim age As Integer = 1
        For Each name As String In {"backup_test_2019_01_01_00_00_00.sql", "backup_test_2019_01_02_00_00_00.sql", "backup_test_2019_01_03_00_00_00.sql", "other.sql", "backup_test_alt_2019_01_01_00_00_00.sql"}
            File.WriteAllText(Path.Combine(BackupFolder, name), "old")
            File.SetLastWriteTime(Path.Combine(BackupFolder, name), New DateTime(2020, 1, 1).AddDays(-age))
            age += 1
        Next
    End Sub

    <Fact>
    Public Sub BackupRunDumpsRecordsAndKeepsTheNewest()
        ResetDatabase()
        CreateOlderDumps()
        WriteConfig("BackupPath", BackupFolder, "DeleteObjects", "true", "NonDeletedObjects", "2", "ProtokollActive", "true")

        ' Runs one backup synchronously with no execution context, bypassing the scheduler.
        Call New MyJob().Execute(Nothing)

        Dim dumps As String() = Directory.GetFiles(BackupFolder, "backup_test*.sql").Select(AddressOf Path.GetFileName).OrderBy(Function(f) f).ToArray()
        ' With two dumps kept, the new dump and the newest older one (2019_01_01) remain, while
        ' 01_02 and 01_03 are deleted; the alt dump is the third file because the pattern also
        ' matches it, yet pruning leaves another database's dump alone.
        Assert.Equal(3, dumps.Length)
        Assert.Equal("backup_test_2019_01_01_00_00_00.sql", dumps(0))
        Assert.Matches("^backup_test_" & Format(Now, "yyyy_MM_dd") & "_\d\d_\d\d_\d\d\.sql$", dumps(1))
        Assert.Equal("backup_test_alt_2019_01_01_00_00_00.sql", dumps(2))
        Assert.Contains("(3,'Clara')", File.ReadAllText(Path.Combine(BackupFolder, dumps(1))))
        Assert.True(File.Exists(Path.Combine(BackupFolder, "other.sql")))

        Assert.Equal(1, Query("SELECT * FROM Stdrdwerte WHERE feld = 'LastMySQLBackup'").Rows.Count)
        ' One entry records the backup and two record the deletions, matching the two removed
        ' files.
        Assert.Equal(3, Query("SELECT * FROM log").Rows.Count)
        Dim texts As String() = Query("SELECT LogText FROM logU JOIN log USING (PNGUID)").AsEnumerable().Select(Function(r) r(0).ToString()).ToArray()
        Assert.Single(texts, Function(t) t.StartsWith("Erstelle ein Backup des MySQL-Servers"))
        Assert.Equal(2, texts.Count(Function(t) t = "Lösche alte Backupdateien"))
    End Sub

    <Fact>
    Public Sub FailedBackupIsLoggedAndOldDumpsAreStillPruned()
        ResetDatabase()
        CreateOlderDumps()
        File.Delete(Path.Combine(Folder, "Error.txt"))
        ' The wrong password makes the dump fail, but pruning still keeps the two newest of the
        ' three older dumps, so only 01_03 is deleted.
        WriteConfig("BackupPath", BackupFolder, "PW", "wrong", "DeleteObjects", "true", "NonDeletedObjects", "2")

        Call New MyJob().Execute(Nothing)

        Assert.Contains("Access denied", File.ReadAllText(Path.Combine(Folder, "Error.txt")))
        Assert.Equal({"backup_test_2019_01_01_00_00_00.sql", "backup_test_2019_01_02_00_00_00.sql", "backup_test_alt_2019_01_01_00_00_00.sql"}, Directory.GetFiles(BackupFolder, "backup_test*.sql").Select(AddressOf Path.GetFileName).OrderBy(Function(f) f))
        Assert.Equal(0, Query("SELECT * FROM Stdrdwerte").Rows.Count)

        ' A share that can't be logged on to: no dump, and no success recorded.
        WriteConfig("BackupPath", BackupFolder, "UNC_Using", "true", "UNC_Path", Path.Combine(BackupFolder, "keine_freigabe"), "ProtokollActive", "true")

        ' DeleteObjects falls back to false here, so the files from the first run stay and only
        ' the logon failure is observable.
        Call New MyJob().Execute(Nothing)

        Assert.Contains("UNC-Anmeldung ist fehlgeschlagen", File.ReadAllText(Path.Combine(Folder, "Error.txt")))
        Assert.Equal(3, Directory.GetFiles(BackupFolder, "backup_test*.sql").Length)
        Assert.Equal(0, Query("SELECT * FROM Stdrdwerte").Rows.Count)
        ' Logging is active, yet the log table stays empty after a failed share logon.
        Assert.Equal(0, Query("SELECT * FROM log").Rows.Count)
    End Sub

    ''' <summary>
    ''' Builds the trigger the service would use from the given Config.xml pairs; the Finally shuts
    ''' the scheduler down so a failing assertion never leaves it running.
    ''' </summary>
    Private Function ScheduledTrigger(ParamArray config As String()) As ITrigger
        WriteConfig(config)
        Dim jobs As New JobScheduler
        Try
            jobs.Start()
            Dim scheduler As IScheduler = GetPrivate(jobs, "scheduler")
            Dim job As JobKey = scheduler.GetJobKeys(GroupMatcher(Of JobKey).AnyGroup()).Single()
            Assert.Equal(GetType(MyJob), scheduler.GetJobDetail(job).JobType)
            Return scheduler.GetTriggersOfJob(job).Single()
        Finally
            jobs.Stop()
        End Try
    End Function

    <Fact>
    Public Sub EachBackupKindGetsItsTrigger()
        ' 6 May 2030 is a Monday.
        Dim start As New DateTimeOffset(New DateTime(2030, 5, 6, 7, 8, 9))
        ' StartDate's own time, 15:00, is dropped: the start is its date plus StartTime, 6 May
        ' 2030 07:08:09, and RepeatCount 0 means the trigger fires once.
        Dim once As ISimpleTrigger = ScheduledTrigger("Backup", "Once", "StartDate", "2030-05-06T15:00:00", "StartTime", "07:08:09")
        Assert.Equal(start, once.StartTimeUtc)
        Assert.Equal(0, once.RepeatCount)

        Dim daily As ICalendarIntervalTrigger = ScheduledTrigger("Backup", "Daily", "StartDate", "2030-05-06T15:00:00", "StartTime", "07:08:09", "RepeatDay", "3")
        Assert.Equal(start, daily.StartTimeUtc)
        ' RepeatDay 3 puts the next firing three days after the start, on 9 May at the same time.
        Assert.Equal(start.AddDays(3), daily.GetFireTimeAfter(start))

        Dim weekly As ICronTrigger = ScheduledTrigger("Backup", "Weekly", "StartDate", "2030-05-06T15:00:00", "StartTime", "07:08:09", "Monday", "true", "Wednesday", "true")
        ' From Monday 6 May the cron trigger next fires on Wednesday 8 May, and after that on
        ' Monday 13 May, skipping Tuesday.
        Assert.Equal(start.AddDays(2), weekly.GetFireTimeAfter(start))
        Assert.Equal(start.AddDays(7), weekly.GetFireTimeAfter(start.AddDays(2)))

        ' No weekday is true, so the cron expression ends without a day list and building the
        ' schedule throws.
        Assert.ThrowsAny(Of Exception)(Function() ScheduledTrigger("Backup", "Weekly"))
    End Sub

    <Fact>
    Public Sub ServiceSchedulesOnStartAndShutsDownOnStop()
        ' The default one-time backup in 2099 never fires during the test.
        WriteConfig()
        Dim service As New PN_MySQL_Backup
        ' OnStart is protected, so it is called by reflection with an empty argument array.
        CallPrivate(service, "OnStart", New Object() {New String() {}})
        Dim scheduler As IScheduler = Nothing
        ' Polls until the service's JobScheduler holds a started Quartz scheduler, which allows
        ' for that happening after OnStart returns.
        WaitFor(Function()
                    If GetPrivate(service, "scheduler") IsNot Nothing Then scheduler = GetPrivate(GetPrivate(service, "scheduler"), "scheduler")
                    Return scheduler IsNot Nothing AndAlso scheduler.IsStarted
                End Function)
        CallPrivate(service, "OnStop")
        Assert.True(scheduler.IsShutdown)

        File.Delete(ConfigFile)
        service = New PN_MySQL_Backup
        CallPrivate(service, "OnStart", New Object() {New String() {}})
        Threading.Thread.Sleep(1000)
        ' Without Config.xml, no JobScheduler is kept, even after a second.
        Assert.Null(GetPrivate(service, "scheduler"))
    End Sub

    <Fact>
    Public Sub FileEventsAreFoundAndRemovedByTheirFile()
        Dim events As New FileSystemEventsContainer
        Dim file As New FileInfo(Path.Combine(BackupFolder, "backup_test.sql"))
        events.Add(file)
        ' A second FileInfo for the same path is found, so entries match by file path rather than
        ' by instance.
        Assert.True(events.ContainsKey(New FileInfo(file.FullName)))
        events.Remove(file)
        Assert.False(events.ContainsKey(file))
        Assert.Equal(0, events.Count)
    End Sub

    <Fact>
    Public Sub ErrorLogIsRotatedPastTwoMebibytes()
        AssertErrorLogRotates(AddressOf New PN_MySQL_Backup().WriteErrorLog)
    End Sub

End Class
