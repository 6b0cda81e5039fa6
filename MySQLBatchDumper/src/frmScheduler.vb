' Backs the schedule settings dialog. It reads the schedule from Config.xml next to the executable
' into radio buttons, date and time pickers, a day-interval box and the weekday and delete
' checkboxes, and writes them back when the user confirms on closing. Checking a radio button
' records the chosen level in rbSelectedLevel and redraws which controls are visible, so loading
' the file drives both the UI and the value that is later saved. Saving updates only the schedule
' columns of the first row; if no file exists yet, a full default file is created instead and the
' controls are reset to match it. Exceptions in the handlers are caught and appended to Error.txt
' beside the executable.
Imports System.Threading
Imports System.IO
Public Class frmScheduler

  ''' <summary>
  ''' Holds "Once", "Daily" or "Weekly" as set by RadioButton_CheckedChanged. SaveData_XML stores it
  ''' in the Backup column and LoadControlsUI chooses the visible controls from it. While it is
  ''' empty, no case of either Select matches.
  ''' </summary>
  Private rbSelectedLevel As String = String.Empty

  Private Sub frmScheduler_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Try
      ' Checking a radio button during loading already sets rbSelectedLevel and calls
      ' LoadControlsUI through CheckedChanged. This explicit call also covers loading where no
      ' checked state changed.
      LoadData_XML()
      LoadControlsUI()

    Catch ex As Exception
      WriteErrorLog(ex.Message & "_" & ex.StackTrace)
    End Try
  End Sub

  Private Sub LoadData_XML()
    Try

      Dim objDataSource As New DataSet
      Dim objFile As New FileInfo(IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Config.xml")

      ' A missing file is not treated as an error: SaveData_XML then writes a default file and
      ' sets the controls to match it.
      If objFile.Exists = True Then
        objDataSource.ReadXml(objFile.FullName)

        ' Each row is applied in turn, so with several rows the last one decides what the controls
        ' show, while SaveData_XML only ever edits row 0.
        For Each objDR As DataRow In objDataSource.Tables(0).Rows
          Dim strBackupType As String = objDR("Backup").ToString
          ' A Backup value other than the three known words leaves the radio buttons as they are.
          If strBackupType = "Once" Then
            rbOnce.Checked = True
          ElseIf strBackupType = "Daily" Then
            rbDaily.Checked = True
          ElseIf strBackupType = "Weekly" Then
            rbWeekly.Checked = True
          End If
          dtpDate.Value = CDate(objDR("StartDate").ToString)

          ' StartTime is stored as text such as "14:30:00", so parsing it gives today's date with
          ' that time. Rebuilding from the parts keeps whole seconds only.
          Dim time As DateTime = DateTime.Parse(objDR("StartTime").ToString)
          dtpTime.Value = New DateTime(time.Year, time.Month, time.Day, time.Hour, time.Minute, time.Second)

          txtDays.Text = objDR("RepeatDay").ToString

          ' CBool accepts the true/false text written by WriteXml. Any other text throws, and the
          ' catch below then skips the rest of this row.
          cbMonday.Checked = CBool(objDR("Monday").ToString)
          cbTuesday.Checked = CBool(objDR("Tuesday").ToString)
          cbWednesday.Checked = CBool(objDR("Wednesday").ToString)
          cbThursday.Checked = CBool(objDR("Thursday").ToString)
          cbFriday.Checked = CBool(objDR("Friday").ToString)
          cbSaturday.Checked = CBool(objDR("Saturday").ToString)
          cbSunday.Checked = CBool(objDR("Sunday").ToString)

          ' Round-tripping through CInt normalises the number, e.g. "007" becomes "7". Non-numeric
          ' text throws and stops loading at this point.
          txtNonDeletedObjects.Text = CStr(CInt(objDR("NonDeletedObjects").ToString))
          cbDelete.Checked = CBool(objDR("DeleteObjects").ToString)

          cbProtokollActive.Checked = CBool(objDR("ProtokollActive").ToString)
        Next
      Else
        SaveData_XML()
      End If
    Catch ex As Exception
      WriteErrorLog(ex.Message & "_" & ex.StackTrace)
    End Try
  End Sub

  Private Sub SaveData_XML()
    Try
      Dim objDataSource As New DataSet
      Dim objFile As New FileInfo(IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Config.xml")
      If objFile.Exists = True Then
        objDataSource.ReadXml(objFile.FullName)
        ' Only the first row is edited. A file with no table or no row makes this throw, and the
        ' catch logs it without writing anything.
        Dim objRow As DataRow = objDataSource.Tables(0).Rows(0)

        ' The edits are buffered between BeginEdit and EndEdit and committed together before the
        ' DataSet is written.
        objRow.BeginEdit()
        objRow("Backup") = rbSelectedLevel
        objRow("StartDate") = dtpDate.Value
        ' The time is kept as 24-hour text, e.g. 2:05 pm becomes "14:05:00", which LoadData_XML
        ' parses back.
        objRow("StartTime") = dtpTime.Value.ToString("HH:mm:ss")

        ' Each level clears the fields that the other levels use. For example, Weekly with only
        ' Monday checked writes RepeatDay "0", Monday True and the other six days False, while
        ' Daily keeps the typed interval and clears every weekday.
        Select Case rbSelectedLevel
          Case "Once"
            objRow("RepeatDay") = "0"
            objRow("Monday") = False
            objRow("Tuesday") = False
            objRow("Wednesday") = False
            objRow("Thursday") = False
            objRow("Friday") = False
            objRow("Saturday") = False
            objRow("Sunday") = False

          Case "Daily"
            objRow("RepeatDay") = txtDays.Text
            objRow("Monday") = False
            objRow("Tuesday") = False
            objRow("Wednesday") = False
            objRow("Thursday") = False
            objRow("Friday") = False
            objRow("Saturday") = False
            objRow("Sunday") = False

          Case "Weekly"
            objRow("RepeatDay") = "0"
            objRow("Monday") = cbMonday.Checked
            objRow("Tuesday") = cbTuesday.Checked
            objRow("Wednesday") = cbWednesday.Checked
            objRow("Thursday") = cbThursday.Checked
            objRow("Friday") = cbFriday.Checked
            objRow("Saturday") = cbSaturday.Checked
            objRow("Sunday") = cbSunday.Checked
        End Select

        objRow("DeleteObjects") = cbDelete.Checked
        objRow("ProtokollActive") = cbProtokollActive.Checked

        ' The kept-object count is saved only while deletion is on. Otherwise 0 is written,
        ' whatever the box shows.
        If cbDelete.Checked = True Then
          objRow("NonDeletedObjects") = txtNonDeletedObjects.Text
        Else
          objRow("NonDeletedObjects") = 0
        End If

        objRow.EndEdit()
        ' The whole DataSet read above is written back, so columns this dialog does not touch,
        ' such as the server and UNC settings, keep their file values.
        objDataSource.WriteXml(IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Config.xml")
      Else
        'Create Xml
        Dim objColServer As DataColumn = New DataColumn("Server")
        ' Connection and share columns are created here too, so the new file carries the full
        ' column set even though this dialog only edits the schedule columns.
        objColServer.DataType = Type.GetType("System.String")
        Dim objColUser As DataColumn = New DataColumn("User")
        objColUser.DataType = Type.GetType("System.String")
        Dim objColPW As DataColumn = New DataColumn("PW")
        objColPW.DataType = Type.GetType("System.String")
        Dim objColPort As DataColumn = New DataColumn("Port")
        objColPort.DataType = Type.GetType("System.String")
        Dim objColDatabase As DataColumn = New DataColumn("Database")
        objColDatabase.DataType = Type.GetType("System.String")
        Dim objColPath As DataColumn = New DataColumn("BackupPath")
        objColPath.DataType = Type.GetType("System.String")
        Dim objColCommandTimeOut As DataColumn = New DataColumn("CommandTimeout")
        objColCommandTimeOut.DataType = Type.GetType("System.Int32")

        Dim objColUNCPath As DataColumn = New DataColumn("UNC_Path")
        objColUNCPath.DataType = Type.GetType("System.String")
        Dim objColUNCUser As DataColumn = New DataColumn("UNC_User")
        objColUNCUser.DataType = Type.GetType("System.String")
        Dim objColUNCPW As DataColumn = New DataColumn("UNC_PW")
        objColUNCPW.DataType = Type.GetType("System.String")
        Dim objColUNCDomain As DataColumn = New DataColumn("UNC_Domain")
        objColUNCDomain.DataType = Type.GetType("System.String")
        Dim objColUNCUse As DataColumn = New DataColumn("UNC_Using")
        objColUNCUse.DataType = Type.GetType("System.Boolean")

        Dim objColBackup As DataColumn = New DataColumn("Backup")
        objColBackup.DataType = Type.GetType("System.String")
        Dim objColStartDate As DataColumn = New DataColumn("StartDate")
        objColStartDate.DataType = Type.GetType("System.DateTime")
        Dim objColStartTime As DataColumn = New DataColumn("StartTime")
        objColStartTime.DataType = Type.GetType("System.String")
        Dim objColRepeatDay As DataColumn = New DataColumn("RepeatDay")
        objColRepeatDay.DataType = Type.GetType("System.Int32")
        Dim objColMonday As DataColumn = New DataColumn("Monday")
        objColMonday.DataType = Type.GetType("System.Boolean")
        Dim objColTuesDay As DataColumn = New DataColumn("Tuesday")
        objColTuesDay.DataType = Type.GetType("System.Boolean")
        Dim objColWednesDay As DataColumn = New DataColumn("Wednesday")
        objColWednesDay.DataType = Type.GetType("System.Boolean")
        Dim objColThursday As DataColumn = New DataColumn("Thursday")
        objColThursday.DataType = Type.GetType("System.Boolean")
        Dim objColFriday As DataColumn = New DataColumn("Friday")
        objColFriday.DataType = Type.GetType("System.Boolean")
        Dim objColSaturday As DataColumn = New DataColumn("Saturday")
        objColSaturday.DataType = Type.GetType("System.Boolean")
        Dim objColSunday As DataColumn = New DataColumn("Sunday")
        objColSunday.DataType = Type.GetType("System.Boolean")

        Dim objColDeleteObjects As DataColumn = New DataColumn("DeleteObjects")
        objColDeleteObjects.DataType = Type.GetType("System.Boolean")

        Dim objColNonDeletedObjects As DataColumn = New DataColumn("NonDeletedObjects")
        objColNonDeletedObjects.DataType = Type.GetType("System.Int32")

        Dim objColProtokollActive As DataColumn = New DataColumn("ProtokollActive")
        objColProtokollActive.DataType = Type.GetType("System.Boolean")

        Dim objDataTable As DataTable = New DataTable("Config")

        objDataTable.Columns.Add(objColServer)
        objDataTable.Columns.Add(objColUser)
        objDataTable.Columns.Add(objColPW)
        objDataTable.Columns.Add(objColPort)
        objDataTable.Columns.Add(objColDatabase)
        objDataTable.Columns.Add(objColPath)
        objDataTable.Columns.Add(objColCommandTimeOut)
        objDataTable.Columns.Add(objColUNCPath)
        objDataTable.Columns.Add(objColUNCUser)
        objDataTable.Columns.Add(objColUNCPW)
        objDataTable.Columns.Add(objColUNCDomain)
        objDataTable.Columns.Add(objColUNCUse)
        objDataTable.Columns.Add(objColBackup)
        objDataTable.Columns.Add(objColStartDate)
        objDataTable.Columns.Add(objColStartTime)
        objDataTable.Columns.Add(objColRepeatDay)
        objDataTable.Columns.Add(objColMonday)
        objDataTable.Columns.Add(objColTuesDay)
        objDataTable.Columns.Add(objColWednesDay)
        objDataTable.Columns.Add(objColThursday)
        objDataTable.Columns.Add(objColFriday)
        objDataTable.Columns.Add(objColSaturday)
        objDataTable.Columns.Add(objColSunday)
        objDataTable.Columns.Add(objColDeleteObjects)
        objDataTable.Columns.Add(objColNonDeletedObjects)
        objDataTable.Columns.Add(objColProtokollActive)

        ' The defaults are empty connection text, a one-time backup starting now, an interval of
        ' 1, no weekdays, and deletion and the protocol switched off.
        Dim objDataRow As DataRow = objDataTable.NewRow()
        objDataRow("Server") = ""
        objDataRow("User") = ""
        objDataRow("PW") = ""
        objDataRow("Port") = ""
        objDataRow("Database") = ""
        objDataRow("BackupPath") = ""
        objDataRow("CommandTimeout") = 0
        objDataRow("UNC_Path") = ""
        objDataRow("UNC_User") = ""
        objDataRow("UNC_PW") = ""
        objDataRow("UNC_Domain") = ""
        objDataRow("UNC_Using") = False


        objDataRow("Backup") = "Once"
        objDataRow("StartDate") = Now
        objDataRow("StartTime") = Now.ToString("HH:mm:ss")
        objDataRow("RepeatDay") = 1
        objDataRow("Monday") = False
        objDataRow("Tuesday") = False
        objDataRow("Wednesday") = False
        objDataRow("Thursday") = False
        objDataRow("Friday") = False
        objDataRow("Saturday") = False
        objDataRow("Sunday") = False

        objDataRow("NonDeletedObjects") = 0
        objDataRow("DeleteObjects") = False

        objDataRow("ProtokollActive") = False


        objDataTable.Rows.Add(objDataRow)

        objDataSource.Tables.Add(objDataTable)
        objDataSource.DataSetName = "ZENDAVIO"
        objDataSource.WriteXml(IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Config.xml")

        ' The controls are set to the same defaults written above. Checking rbOnce fires
        ' CheckedChanged, which sets rbSelectedLevel to "Once".
        rbOnce.Checked = True
        dtpDate.Value = Now
        dtpTime.Value = Now
        txtDays.Text = "1"

        cbMonday.Checked = False
        cbTuesday.Checked = False
        cbWednesday.Checked = False
        cbThursday.Checked = False
        cbFriday.Checked = False
        cbSaturday.Checked = False
        cbSunday.Checked = False
        cbDelete.Checked = False
        cbProtokollActive.Checked = False
      End If
    Catch ex As Exception
      WriteErrorLog(ex.Message & "_" & ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Shows the interval box and its labels only for Daily and the weekday boxes only for Weekly. It
  ''' shows the kept-object count and its labels only while cbDelete is checked.
  ''' </summary>
  Private Sub LoadControlsUI()
    Try
      Select Case rbSelectedLevel
        Case "Once"
          Label2.Visible = False
          txtDays.Visible = False
          Label3.Visible = False
          cbMonday.Visible = False
          cbTuesday.Visible = False
          cbWednesday.Visible = False
          cbThursday.Visible = False
          cbFriday.Visible = False
          cbSaturday.Visible = False
          cbSunday.Visible = False

        Case "Daily"
          Label2.Visible = True
          txtDays.Visible = True
          Label3.Visible = True
          cbMonday.Visible = False
          cbTuesday.Visible = False
          cbWednesday.Visible = False
          cbThursday.Visible = False
          cbFriday.Visible = False
          cbSaturday.Visible = False
          cbSunday.Visible = False

        Case "Weekly"
          Label2.Visible = False
          txtDays.Visible = False
          Label3.Visible = False
          cbMonday.Visible = True
          cbTuesday.Visible = True
          cbWednesday.Visible = True
          cbThursday.Visible = True
          cbFriday.Visible = True
          cbSaturday.Visible = True
          cbSunday.Visible = True
      End Select

      If cbDelete.Checked = True Then
        Label1.Visible = True
        Label4.Visible = True
        Label5.Visible = True
        txtNonDeletedObjects.Visible = True
      Else
        Label1.Visible = False
        Label4.Visible = False
        Label5.Visible = False
        txtNonDeletedObjects.Visible = False
      End If

    Catch ex As Exception
      WriteErrorLog(ex.Message & "_" & ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' All three radio buttons share this handler. A button that is being unchecked raises the event
  ''' as well, and the Checked test keeps it from overwriting rbSelectedLevel.
  ''' </summary>
  Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles rbOnce.CheckedChanged, rbDaily.CheckedChanged, rbWeekly.CheckedChanged
    Try
      Select Case DirectCast(sender, RadioButton).Name
        Case "rbOnce"
          If rbOnce.Checked = True Then
            rbSelectedLevel = "Once"
          End If
        Case "rbDaily"
          If rbDaily.Checked = True Then
            rbSelectedLevel = "Daily"
          End If
        Case "rbWeekly"
          If rbWeekly.Checked = True Then
            rbSelectedLevel = "Weekly"
          End If
      End Select
      ' The visibility is refreshed on every change, including an uncheck, so the layout always
      ' follows the current rbSelectedLevel.
      LoadControlsUI()

    Catch ex As Exception
      WriteErrorLog(ex.Message & "_" & ex.StackTrace)
    End Try
  End Sub

  Private Sub frmScheduler_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    Try

      ' Any answer other than Yes closes without saving. Closing is never cancelled here.
      Dim answer As Integer = MessageBox.Show("Möchten Sie die Einstellungen speichern", "Zeitplan", MessageBoxButtons.YesNo)
      If answer = vbYes Then
        ' A start date in the past is moved to the current moment before saving; e.g. yesterday
        ' becomes now.
        If dtpDate.Value < Now Then
          dtpDate.Value = Now
        End If
        SaveData_XML()
      End If

    Catch ex As Exception
      WriteErrorLog(ex.Message & "_" & ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Stops the named service if it is running and polls its status once a second until it reports
  ''' Stopped, then starts it. Refresh is needed because ServiceController caches Status between
  ''' reads. A failure shows a message box and is also logged.
  ''' </summary>
  Private Sub ReStartService()
    Try

      Dim myService As New ServiceProcess.ServiceController("ZENDAVIO MySQL Backup")
      If myService.Status = ServiceProcess.ServiceControllerStatus.Running Then
        myService.Stop()
      End If
      While Not myService.Status = ServiceProcess.ServiceControllerStatus.Stopped
        Thread.Sleep(1000)
        myService.Refresh()
      End While
      If myService.Status = ServiceProcess.ServiceControllerStatus.Stopped Then
        myService.Start()
      End If
    Catch ex As Exception
      MsgBox("Starten fehlgeschlagen", MsgBoxStyle.Exclamation)
      WriteErrorLog(ex.Message & "_" & ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' On Windows major version 6 and later, the runas verb asks for elevation. If the start fails,
  ''' the exception is logged and the function returns Nothing.
  ''' </summary>
  Private Function StartProcessAsAdmin(ByVal fileName As String, ByVal arguments As String) As Process
    Try
      Dim processInfo As New ProcessStartInfo(fileName, arguments)
      If (System.Environment.OSVersion.Version.Major >= 6) Then
        processInfo.Verb = "runas"
      End If
      StartProcessAsAdmin = Process.Start(processInfo)
    Catch ex As Exception
      WriteErrorLog(ex.Message & "_" & ex.StackTrace)
    End Try
  End Function

  ''' <summary>
  ''' Appends a timestamped entry and a separator line to Error.txt next to the executable. Its own
  ''' exceptions are swallowed, so the catch blocks that call it cannot raise again from logging.
  ''' </summary>
  Public Sub WriteErrorLog(ByVal ErrorMessage As String)
    Try
      Dim strLogFile As String = (IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Error.txt")
      If strLogFile <> "" Then
        Dim objFile As FileInfo = New FileInfo(strLogFile)

        If objFile.Exists Then
          ' Above 2 * 1024 * 1024 = 2,097,152 bytes the log is renamed with the date and time
          ' appended, and a new file is started.
          If objFile.Length > (2 * 1024 * 1024) Then
            Dim strNewFileName As String = strLogFile & "_" & Format(Now, "yyyy_MM_dd_HH_mm_ss")
            objFile.MoveTo(strNewFileName)
          End If
        End If

        ' OpenOrCreate does not truncate the file, so the Seek to the end makes each entry an
        ' append. After a rename above, this creates a fresh file.
        Using objStream As FileStream = New FileStream(strLogFile, FileMode.OpenOrCreate, FileAccess.Write), objStreamWriter As StreamWriter = New StreamWriter(objStream)

          objStreamWriter.BaseStream.Seek(0, SeekOrigin.End)
          objStreamWriter.WriteLine()
          objStreamWriter.Write(Now)
          objStreamWriter.Write(" " & ErrorMessage & ControlChars.CrLf & "---------------------------------------------------------------------------------------------------------------------------------")
          objStreamWriter.Close()
          objStream.Close()
        End Using
      End If
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Toggling deletion shows or hides the kept-object count field through LoadControlsUI.
  ''' </summary>
  Private Sub cbDelete_CheckedChanged(sender As Object, e As EventArgs) Handles cbDelete.CheckedChanged
    LoadControlsUI()
  End Sub

  Private Sub txtDays_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDays.KeyPress
    ' Only digits and backspace are accepted; InStr returns 0 when the character is not
    ' in the list.
    If InStr("0123456789" & ControlChars.Back, e.KeyChar) = 0 Then e.Handled = True
  End Sub

  Private Sub txtNonDeletedObjects_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNonDeletedObjects.KeyPress
    ' Uses the same digit-and-backspace filter as txtDays.
    If InStr("0123456789" & ControlChars.Back, e.KeyChar) = 0 Then e.Handled = True
  End Sub

End Class
