Imports Quartz
Imports Quartz.Impl

''' <summary>
''' Schedules MyJob by the schedule columns of Config.xml beside the entry assembly, starting at
''' StartDate's date and StartTime: Backup "Once" runs once, "Daily" every RepeatDay days and
''' "Weekly" on each weekday whose column is true. A schedule that can't be built throws.
''' </summary>
Public Class JobScheduler

    Private scheduler As IScheduler

    Public Sub Start()
        scheduler = New StdSchedulerFactory().GetScheduler()
        Dim ds As New DataSet
        ds.ReadXml(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) & "\Config.xml")
        Dim dr As DataRow = ds.Tables(0).Rows(0)
        Dim startTime As TimeSpan = TimeSpan.Parse(dr("StartTime").ToString)
        Dim trigger As TriggerBuilder = TriggerBuilder.Create().StartAt(CDate(dr("StartDate").ToString).Date + startTime)

        Select Case dr("Backup").ToString
            Case "Daily"
                trigger = trigger.WithSchedule(CalendarIntervalScheduleBuilder.Create().WithIntervalInDays(CInt(dr("RepeatDay").ToString)))
            Case "Weekly"
                ' Quartz numbers the days of the week 1 (Sunday) to 7 (Saturday); the columns carry
                ' the English day names.
                Dim days As New List(Of String)
                For Each day As DayOfWeek In [Enum].GetValues(GetType(DayOfWeek))
                    If CBool(dr(day.ToString).ToString) Then days.Add(CStr(day + 1))
                Next
                trigger = trigger.WithSchedule(CronScheduleBuilder.CronSchedule(String.Format("{0} {1} {2} ? * {3}",
                    startTime.Seconds, startTime.Minutes, startTime.Hours, String.Join(",", days))))
        End Select

        scheduler.ScheduleJob(JobBuilder.Create(Of MyJob)().Build(), trigger.Build())
        scheduler.Start()
    End Sub

    Public Sub [Stop]()
        scheduler.Shutdown()
    End Sub

End Class
