Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Data
Public Class Main

    ''' <summary>
    ''' Errors during startup are only logged, so a broken config file leaves the form open with
    ''' whatever fields were filled before the failure.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            lblConfig.Text = getPath() & "\Config.xml"
            LoadXML_Data()


        Catch ex As Exception
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Config.xml and Error.txt are both resolved against this folder, so they sit beside the
    ''' executable and do not depend on the current working directory.
    ''' </summary>
    Private Function getPath() As String
        Dim curDir As DirectoryInfo = New DirectoryInfo(Application.StartupPath)
        Return curDir.FullName
    End Function

    ''' <summary>
    ''' Reads the XML into a DataSet and takes every row of its first table; each row overwrites the
    ''' same boxes, so with several rows the last one is shown, while Write_ConfigFile only ever
    ''' edits row 0.
    ''' </summary>
    Private Sub LoadXML_Data()
        Try
            Dim ds As New DataSet
            Dim FI As New FileInfo(getPath() & "\Config.xml")
            If FI.Exists Then
                ds.ReadXml(FI.FullName)
                For Each drRow As DataRow In ds.Tables(0).Rows
                    txtIP.Text = drRow.Item("Server").ToString
                    txtBenutzer.Text = drRow.Item("User").ToString
                    txtPW.Text = drRow.Item("PW").ToString
                    txtBackupPath.Text = drRow.Item("BackupPath").ToString
                    txtCommandTimeout.Text = drRow.Item("CommandTimeOut").ToString
                    txtPort.Text = drRow.Item("Port").ToString
                    ' Called only after server, user, password and port are in their boxes,
                    ' because GetDBs reads them to connect; it must also run before the saved
                    ' database is looked up, since that lookup needs a filled list.
                    GetDBs()
                    Dim database As String = drRow.Item("Database").ToString
                    If listDB.Items.Count > 0 Then

                        Try
                            ' ListView.FindItemWithText matches the first item whose text begins
                            ' with the given string, not only an exact name. Checking the item
                            ' raises listDB_ItemChecked, which unchecks every other item.
                            Dim itm As ListViewItem = listDB.FindItemWithText(database)
                            If itm IsNot Nothing Then
                                itm.Checked = True
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    txtUNC_Path.Text = drRow.Item("UNC_Path").ToString
                    txtUNC_User.Text = drRow.Item("UNC_User").ToString
                    txtUNC_PW.Text = drRow.Item("UNC_PW").ToString
                    txtUNC_Domain.Text = drRow.Item("UNC_Domain").ToString
                    ' A missing column or a value that CBool cannot parse throws into the outer
                    ' Catch, which logs it and skips the remaining fields and rows.
                    cbUNC_Using.Checked = CBool(drRow.Item("UNC_Using").ToString)
                Next
            Else
                ' Without a file, only connection defaults are set; the database list stays empty
                ' until btnGetDB is pressed, and the network-share fields stay blank.
                txtIP.Text = "localhost"
                txtBenutzer.Text = "root"
                txtPW.Text = "root"
                txtBackupPath.Text = ""
                txtPort.Text = "3306"
                txtCommandTimeout.Text = "80000"
            End If
        Catch ex As Exception
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the list contents with the databases the server reports; on any failure the user
    ''' sees a message box, the error is logged, and the previous list is kept.
    ''' </summary>
    Private Sub GetDBs()
        Try
            ' Connects to the built-in mysql schema so the connection can open before a user
            ' database is chosen; pooling is off, so each call opens a fresh physical connection.
            Dim Conn As String = "Server=" & txtIP.Text & "; userid=" & txtBenutzer.Text & "; password=" & txtPW.Text & ";port=" & txtPort.Text & ";Database=mysql; pooling=false;"
            Dim MySQLConnection As New MySqlConnection(Conn)

            Using MySQLConnection
                MySQLConnection.Open()

                'GetData
                Dim command As New MySqlCommand("Show Databases", MySQLConnection)
                Dim dr1 As MySqlDataReader
                dr1 = command.ExecuteReader
                ' The list is cleared only when rows came back, so an empty result leaves the old
                ' entries in place.
                If dr1.HasRows Then
                    listDB.Items.Clear()
                    While dr1.Read
                        ' SHOW DATABASES returns a single column named Database, which is read by
                        ' name here.
                        listDB.Items.Add(dr1("Database"))
                    End While
                End If
                MySQLConnection.Close()
            End Using

        Catch ex As Exception
            MessageBox.Show("Fehler: " & ex.Message, "Hinweis", MessageBoxButtons.OK, MessageBoxIcon.Error)
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub

    Private Sub btnGetDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetDB.Click
        GetDBs()
    End Sub

    ''' <summary>
    ''' Saves the form's values either into the existing file or into a newly built one; any failure
    ''' is logged and leaves the file on disk unchanged.
    ''' </summary>
    Private Function Write_ConfigFile()

        Try
            Dim ds As New DataSet
            Dim FI As New FileInfo(getPath() & "\Config.xml")
            If FI.Exists Then

                ds.ReadXml(FI.FullName)
                ' Only the first row is edited. Columns the form does not show, such as the
                ' schedule fields, survive because the whole DataSet read from disk is written
                ' back.
                Dim dr As System.Data.DataRow = ds.Tables(0).Rows(0)
                dr.BeginEdit()
                ' A box left empty skips its update, so clearing a field in the form keeps the
                ' previously stored value instead of blanking it. The same holds for Database when
                ' no item is checked.
                If Not txtIP.Text = "" Then
                    dr.Item("Server") = txtIP.Text
                End If
                If Not txtBenutzer.Text = "" Then
                    dr.Item("User") = txtBenutzer.Text
                End If
                If Not txtPW.Text = "" Then
                    dr.Item("PW") = txtPW.Text
                End If
                If Not txtPort.Text = "" Then
                    dr.Item("Port") = txtPort.Text
                End If
                If listDB.CheckedItems.Count > 0 Then
                    dr.Item("Database") = listDB.CheckedItems(0).Text
                End If
                If Not txtBackupPath.Text = "" Then
                    dr.Item("BackupPath") = txtBackupPath.Text
                End If
                If Not txtCommandTimeout.Text = "" Then
                    dr.Item("CommandTimeout") = txtCommandTimeout.Text
                End If
                If Not txtUNC_Path.Text = "" Then
                    dr.Item("UNC_Path") = txtUNC_Path.Text
                End If
                If Not txtUNC_User.Text = "" Then
                    dr.Item("UNC_User") = txtUNC_User.Text
                End If
                If Not txtUNC_PW.Text = "" Then
                    dr.Item("UNC_PW") = txtUNC_PW.Text
                End If
                If Not txtUNC_Domain.Text = "" Then
                    dr.Item("UNC_Domain") = txtUNC_Domain.Text
                End If
                ' Unlike the text fields, UNC_Using is always written: checked gives True,
                ' unchecked gives False.
                If Not cbUNC_Using.Checked = False Then
                    dr.Item("UNC_Using") = True
                Else
                    dr.Item("UNC_Using") = False
                End If
                dr.EndEdit()
                ' Writes back to the executable's folder, the same place getPath resolves to,
                ' overwriting the file that was read.
                ds.WriteXml(System.IO.Path.GetDirectoryName(Application.ExecutablePath) + "\Config.xml")
            Else

                ' No file yet: builds a table with 26 typed columns. The order of the Columns.Add
                ' calls below, not the order of these declarations, sets the element order in the
                ' XML.
                Dim column_server As New DataColumn("Server")
                column_server.DataType = System.Type.GetType("System.String")
                Dim column_user As New DataColumn("User")
                column_user.DataType = System.Type.GetType("System.String")
                Dim column_password As New DataColumn("PW")
                column_password.DataType = System.Type.GetType("System.String")
                Dim column_database As New DataColumn("Database")
                column_database.DataType = System.Type.GetType("System.String")
                Dim column_port As New DataColumn("Port")
                column_port.DataType = System.Type.GetType("System.String")
                Dim column_backuppath As New DataColumn("BackupPath")
                column_backuppath.DataType = System.Type.GetType("System.String")
                Dim column_commandtimeout As New DataColumn("CommandTimeout")
                ' CommandTimeout is Int32, so the box text is converted on assignment: "80000"
                ' stores 80000, but an empty box cannot convert, the assignment throws, and no
                ' file is written.
                column_commandtimeout.DataType = System.Type.GetType("System.Int32")
                Dim column_unc_path As New DataColumn("UNC_Path")
                column_unc_path.DataType = System.Type.GetType("System.String")
                Dim column_unc_user As New DataColumn("UNC_User")
                column_unc_user.DataType = System.Type.GetType("System.String")
                Dim column_unc_pw As New DataColumn("UNC_PW")
                column_unc_pw.DataType = System.Type.GetType("System.String")
                Dim column_unc_domain As New DataColumn("UNC_Domain")
                column_unc_domain.DataType = System.Type.GetType("System.String")
                Dim column_unc_using As New DataColumn("UNC_Using")
                column_unc_using.DataType = System.Type.GetType("System.Boolean")
                Dim column_backup As New DataColumn("Backup")
                column_backup.DataType = System.Type.GetType("System.String")
                Dim column_startdate As New DataColumn("StartDate")
                column_startdate.DataType = System.Type.GetType("System.DateTime")
                Dim column_starttime As New DataColumn("StartTime")
                column_starttime.DataType = System.Type.GetType("System.String")
                Dim column_RepeatDay As New DataColumn("RepeatDay")
                column_RepeatDay.DataType = System.Type.GetType("System.Int32")
                Dim column_Monday As New DataColumn("Monday")
                column_Monday.DataType = System.Type.GetType("System.Boolean")
                Dim column_Tuesday As New DataColumn("Tuesday")
                column_Tuesday.DataType = System.Type.GetType("System.Boolean")
                Dim column_Wednesday As New DataColumn("Wednesday")
                column_Wednesday.DataType = System.Type.GetType("System.Boolean")
                Dim column_Thursday As New DataColumn("Thursday")
                column_Thursday.DataType = System.Type.GetType("System.Boolean")
                Dim column_Friday As New DataColumn("Friday")
                column_Friday.DataType = System.Type.GetType("System.Boolean")
                Dim column_Saturday As New DataColumn("Saturday")
                column_Saturday.DataType = System.Type.GetType("System.Boolean")
                Dim column_Sunday As New DataColumn("Sunday")
                column_Sunday.DataType = System.Type.GetType("System.Boolean")
                Dim column_DeleteObjects As New DataColumn("DeleteObjects")
                column_DeleteObjects.DataType = System.Type.GetType("System.Boolean")
                Dim column_NonDeleteObjects As New DataColumn("NonDeletedObjects")
                column_NonDeleteObjects.DataType = System.Type.GetType("System.Int32")
                Dim column_ProtokollActive As New DataColumn("ProtokollActive")
                column_ProtokollActive.DataType = System.Type.GetType("System.Boolean")


                ' The table name becomes the element name of each row in the written XML, and
                ' LoadXML_Data later reads it back as the DataSet's first table.
                Dim tbConfig As New DataTable("Config")
                tbConfig.Columns.Add(column_server)
                tbConfig.Columns.Add(column_user)
                tbConfig.Columns.Add(column_password)
                tbConfig.Columns.Add(column_port)
                tbConfig.Columns.Add(column_database)
                tbConfig.Columns.Add(column_backuppath)
                tbConfig.Columns.Add(column_commandtimeout)
                tbConfig.Columns.Add(column_unc_path)
                tbConfig.Columns.Add(column_unc_user)
                tbConfig.Columns.Add(column_unc_pw)
                tbConfig.Columns.Add(column_unc_domain)
                tbConfig.Columns.Add(column_unc_using)
                tbConfig.Columns.Add(column_backup)
                tbConfig.Columns.Add(column_startdate)
                tbConfig.Columns.Add(column_starttime)
                tbConfig.Columns.Add(column_RepeatDay)
                tbConfig.Columns.Add(column_Monday)
                tbConfig.Columns.Add(column_Tuesday)
                tbConfig.Columns.Add(column_Wednesday)
                tbConfig.Columns.Add(column_Thursday)
                tbConfig.Columns.Add(column_Friday)
                tbConfig.Columns.Add(column_Saturday)
                tbConfig.Columns.Add(column_Sunday)
                tbConfig.Columns.Add(column_DeleteObjects)
                tbConfig.Columns.Add(column_NonDeleteObjects)
                tbConfig.Columns.Add(column_ProtokollActive)

                Dim drNew1 As DataRow = tbConfig.NewRow
                drNew1.Item("Server") = txtIP.Text
                drNew1.Item("User") = txtBenutzer.Text
                drNew1.Item("PW") = txtPW.Text
                drNew1.Item("Port") = txtPort.Text
                ' Only the first checked item is saved; listDB_ItemChecked keeps at most one item
                ' checked anyway.
                If listDB.CheckedItems.Count > 0 Then
                    drNew1.Item("Database") = listDB.CheckedItems(0).Text
                Else
                    drNew1.Item("Database") = ""
                End If
                drNew1.Item("BackupPath") = txtBackupPath.Text
                drNew1.Item("CommandTimeout") = txtCommandTimeout.Text
                drNew1.Item("UNC_Path") = txtUNC_Path.Text
                drNew1.Item("UNC_User") = txtUNC_User.Text
                drNew1.Item("UNC_PW") = txtUNC_PW.Text
                drNew1.Item("UNC_Domain") = txtUNC_Domain.Text
                drNew1.Item("UNC_Using") = cbUNC_Using.Checked
                ' Schedule defaults for a new file: Backup "Once", start at the current moment,
                ' RepeatDay 1, no weekdays, DeleteObjects off with NonDeletedObjects 0,
                ' ProtokollActive off.
                drNew1.Item("Backup") = "Once"
                drNew1.Item("StartDate") = Now
                ' StartTime is kept as a 24-hour string such as 14:05:09, separate from StartDate,
                ' which holds the full timestamp.
                drNew1.Item("StartTime") = Now.ToString("HH:mm:ss")
                drNew1.Item("RepeatDay") = 1
                drNew1.Item("Monday") = False
                drNew1.Item("Tuesday") = False
                drNew1.Item("Wednesday") = False
                drNew1.Item("Thursday") = False
                drNew1.Item("Friday") = False
                drNew1.Item("Saturday") = False
                drNew1.Item("Sunday") = False
                drNew1.Item("NonDeletedObjects") = 0
                drNew1.Item("DeleteObjects") = False
                drNew1.Item("ProtokollActive") = False

                tbConfig.Rows.Add(drNew1)

                'Write File
                ds.Tables.Add(tbConfig)
                ' DataSetName becomes the root element name of the written XML.
                ds.DataSetName = "ZENDAVIO"
                ds.WriteXml(getPath() & "\Config.xml")

            End If

        Catch ex As Exception
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Shows the folder picker and copies a non-empty selected path into the backup path box; the
    ''' dialog result is not checked.
    ''' </summary>
    Private Sub btnBackupPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackupPath.Click
        Try
            FolderBrowserDialog1.ShowDialog()
            If Not FolderBrowserDialog1.SelectedPath = "" Then
                txtBackupPath.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Yes saves before the form closes; No closes without saving. The close is never cancelled,
    ''' and save errors are only logged.
    ''' </summary>
    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The DialogResult is stored as an Integer, and the Case compares it against
            ' DialogResult.Yes through implicit enum conversion.
            Dim dr As Integer = MessageBox.Show("Möchten Sie die Einstellungen speichern", "Server Einstellungen", MessageBoxButtons.YesNo)
            Select Case dr
                Case DialogResult.Yes
                    Write_ConfigFile()
            End Select
        Catch ex As Exception
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Stops the named Windows service if it is running, waits until it reports Stopped, then
    ''' starts it again; any failure shows a message and is logged.
    ''' </summary>
    Private Sub ReStartService()
        Try
            Dim sc As New System.ServiceProcess.ServiceController("ZENDAVIO MySQL Backup")

            If sc.Status = ServiceProcess.ServiceControllerStatus.Running Then
                sc.Stop()
            End If
            ' Polls once per second and refreshes the cached status, because
            ' ServiceController.Status does not update on its own. There is no upper bound on the
            ' wait: it returns only once Stopped is reported.
            While sc.Status <> ServiceProcess.ServiceControllerStatus.Stopped
                Threading.Thread.Sleep(1000)
                sc.Refresh()
            End While
            If sc.Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                sc.Start()
            End If

        Catch ex As Exception
            MsgBox("Starten fehlgeschlagen", MsgBoxStyle.Exclamation)
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps at most one database checked. When an item is checked, every item with a different
    ''' text is unchecked; each of those unchecks raises this event again and returns at once
    ''' through the early Return, so there is no cascade.
    ''' </summary>
    Private Sub listDB_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles listDB.ItemChecked
        Try
            If Not e.Item.Checked Then Return
            For Each itm As ListViewItem In listDB.Items
                If Not itm.Text = e.Item.Text Then itm.Checked = False
            Next
        Catch ex As Exception
            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Appends a timestamped entry to Error.txt. It catches its own failures, so calling it from
    ''' other Catch blocks cannot raise a second exception.
    ''' </summary>
    Public Sub WriteErrorLog(ByVal ErrorMessage As String)

        Dim path As String
        Dim FI As FileInfo
        Dim FS As FileStream
        Dim SW As StreamWriter
        Dim newfilename As String
        Try
            path = getPath() & "\Error.txt"
            If Not path = "" Then
                FI = New FileInfo(path)

                If FI.Exists Then
                    ' 2097152 bytes = 2 * 1024 * 1024, i.e. 2 MiB. Above that, the file is renamed
                    ' with the date and time appended, and a new file is started.
                    If FI.Length > 2097152 Then
                        ' The timestamp suffix goes after the full file name, extension included,
                        ' giving a name such as Error.txt_yyyy_MM_dd_HH_mm_ss.
                        newfilename = path & "_" & Format(Now, "yyyy_MM_dd_HH_mm_ss")
                        FI.MoveTo(newfilename)
                    End If
                End If
                ' OpenOrCreate does not truncate and opens at offset 0, so without the seek below
                ' new text would overwrite the oldest entries.
                FS = New FileStream(path, FileMode.OpenOrCreate, FileAccess.Write)
                SW = New StreamWriter(FS)

                SW.BaseStream.Seek(0, SeekOrigin.End)    'Write at end of file
                SW.WriteLine()
                ' Each entry is a blank line, then the current time in the local culture's format,
                ' a space, the message, and a dashed separator line.
                SW.Write(Now)
                SW.Write(" " & ErrorMessage & vbCrLf & "---------------------------------------------------------------------------------------------------------------------------------")
                SW.Close()
                FS.Close()
            End If
        Catch ex As Exception
            ' A logging failure is swallowed after the stream is closed; FS is still Nothing if
            ' the failure happened before it was opened.
            If FS IsNot Nothing Then FS.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Lets only digits and Backspace into the timeout box: InStr returns 0 for any other
    ''' character, and setting Handled drops it, so typing '-' or 'a' has no effect.
    ''' </summary>
    Private Sub txtCommandTimeout_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCommandTimeout.KeyPress
        If InStr("0123456789" & ControlChars.Back, e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Checks the share settings by connecting with the entered credentials, then creating and
    ''' deleting a test file there to prove write access. Success is reported only if every step
    ''' completes; any exception is logged and counts as failure.
    ''' </summary>
    Private Sub btnCheckUNC_Click(sender As Object, e As EventArgs) Handles btnCheckUNC.Click
        Dim lretval As Boolean = False

        Try

            ' The Using block disposes the share-access object when the test ends, including when
            ' an exception leaves the block.
            Using lserver As New UNCAccessWithCredentials.UNCAccessWithCredentials
                If lserver.NetUseWithCredentials(txtUNC_Path.Text,
                                 txtUNC_User.Text,
                                 txtUNC_Domain.Text,
                                 txtUNC_PW.Text) Then

                    ' The test file is written and closed before it is deleted, because the file
                    ' must not be held open by the writer when File.Delete runs.
                    Using writer As New System.IO.StreamWriter(System.IO.Path.Combine(txtUNC_Path.Text,
                                                         "MySQLBackup_Test.txt"),
                                                         True)
                        writer.WriteLine("Test Setup")
                    End Using
                    System.IO.File.Delete(System.IO.Path.Combine(txtUNC_Path.Text,
                                                     "MySQLBackup_Test.txt"))

                    lretval = True
                End If
            End Using
        Catch ex As Exception
            WriteErrorLog(ex.Message & " " & ex.StackTrace)
            lretval = False
        End Try

        If lretval = True Then
            MessageBox.Show("UNC Einstellungen erfolgreich getestet")
        Else
            MessageBox.Show("UNC Einstellungen sind nicht korrekt")

        End If

    End Sub

End Class
