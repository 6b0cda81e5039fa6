' Runs one MySQL backup each time Quartz fires this job. Execute re-reads Config.xml from the
' executable's folder into the public fields, then DoExport dumps the configured database to a
' timestamped .sql file and prunes older dumps of the same database beyond a keep count. Before
' the dump it can log on to a UNC share. The database methods all build their connections from
' those shared fields, so ReadConfigFile has to run first. Progress goes to the log, logU and
' Stdrdwerte tables of the database being backed up. Errors go to Error.txt through the
' PN_MySQL_Backup instance held in srv.
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.IO
Imports Quartz
Imports UNCAccessWithCredentials

Public Class MyJob : Implements IJob

    ''' <summary>
    ''' Server, User, PW, Port and Database make up every connection string in this class, so the
    ''' log, logU and Stdrdwerte tables are expected in the same database that is dumped.
    ''' </summary>
    Public Server As String
    Public User As String
    Public PW As String
    Public Port As String
    Public Database As String
    ''' <summary>
    ''' Receives the dumps and is the folder the pruning in DoExport scans; names are joined with a
    ''' backslash, so a trailing backslash here gives a doubled separator.
    ''' </summary>
    Public BackupPath As String
    Public CommandTimeOut As Integer
    ''' <summary>
    ''' UNC_Path and its credentials are read only when UNC_Using is True and only for the log-on;
    ''' the dump itself is always written under BackupPath.
    ''' </summary>
    Public UNC_Path As String
    Public UNC_User As String
    Public UNC_PW As String
    Public UNC_Domain As String
    Public UNC_Using As Boolean
    ''' <summary>
    ''' With DeleteObjects True, NonDeletedObjects is how many matching dumps survive pruning; a
    ''' value below 1 deletes nothing.
    ''' </summary>
    Public DeleteObjects As Boolean
    Public NonDeletedObjects As Integer
    Public ProtokollActive As Boolean

    ''' <summary>
    ''' Because the config is re-read on every run, edits to Config.xml take effect at the next
    ''' trigger; anything escaping both calls goes to Error.txt and is not rethrown to Quartz.
    ''' </summary>
    Public Sub Execute(context As IJobExecutionContext) Implements IJob.Execute
        Try
            ReadConfigFile()
            DoExport()
        Catch ex As Exception
            srv.WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Used here only for WriteErrorLog; constructing it runs InitializeComponent, but this
    ''' instance is never run as a service.
    ''' </summary>
    Dim srv As New PN_MySQL_Backup
    Private Function ApplicationPath() As String
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location)
    End Function
    ''' <summary>
    ''' Writes a header row to log with a fresh GUID and identical start and end times, then a logU
    ''' detail row under the same GUID. If the header insert fails, the inner catch only closes the
    ''' connection, so nothing reaches Error.txt and the detail row is skipped.
    ''' </summary>
    Public Sub CreateLog(Message As String, Stacktrace As String)
        Dim ConnStr As String
        Dim myConnection As MySqlConnection

        Dim PNGUID As String
        Dim INSERT_SQL As String

        Try
            If ProtokollActive = True Then
                ConnStr = "server=" & Server & ";user=" & User & ";pwd=" & PW & ";database=" & Database & ";port=" & Port & ";"

                ' MySQL database connection
                myConnection = New MySqlConnection(ConnStr)


                INSERT_SQL = "INSERT INTO log (PNGUID, Vorgang, StartDateTime, PC, WinBenutzer, EndeDateTime) " _
                            & " VALUES (@PNGUID, @Vorgang, @StartDateTime, @PC, @WinBenutzer, @EndeDateTime) "

                PNGUID = Guid.NewGuid.ToString
                Using myConnection
                    Using cmd As MySqlCommand = New MySqlCommand(INSERT_SQL, myConnection)
                        cmd.Parameters.AddWithValue("@PNGUID", PNGUID)
                        cmd.Parameters.AddWithValue("@Vorgang", "Backup MySQL mit ZENDAVIO-MySQL Backup Service")
                        cmd.Parameters.AddWithValue("@StartDateTime", Now)
                        cmd.Parameters.AddWithValue("@PC", System.Environment.MachineName)
                        cmd.Parameters.AddWithValue("@WinBenutzer", System.Environment.UserName)
                        cmd.Parameters.AddWithValue("@EndeDateTime", Now)
                        Try
                            myConnection.Open()
                            cmd.ExecuteScalar()
                            myConnection.Close()
                            CreateLogU(PNGUID, Message, Stacktrace)
                        Catch ex As Exception
                            If Not myConnection.State = ConnectionState.Closed Then
                                myConnection.Close()
                            End If
                        End Try
                    End Using
                End Using

            End If

        Catch ex As Exception
            srv.WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Adds one logU row for PNGUID with Nr 0 and kzError True whatever the message; a failed
    ''' insert is swallowed by the inner catch without an Error.txt entry.
    ''' </summary>
    Public Sub CreateLogU(PNGUID As String, Message As String, Stacktrace As String)



        Dim ConnStr As String
        Dim myConnection As MySqlConnection

        Dim INSERT_SQL As String

        Try
            ConnStr = "server=" & Server & ";user=" & User & ";pwd=" & PW & ";database=" & Database & ";port=" & Port & ";"


            ' MySQL database connection
            myConnection = New MySqlConnection(ConnStr)

            INSERT_SQL = "INSERT INTO logU (PNGUID, DatumZeit, Nr, LogText, Funktion, kzError) " _
                            & " VALUES (@PNGUID, @DatumZeit, @Nr, @LogText, @Funktion, @kzError) "


            Using myConnection
                Using cmd As MySqlCommand = New MySqlCommand(INSERT_SQL, myConnection)
                    cmd.Parameters.AddWithValue("@PNGUID", PNGUID)
                    cmd.Parameters.AddWithValue("@DatumZeit", Now)
                    cmd.Parameters.AddWithValue("@Nr", 0)
                    cmd.Parameters.AddWithValue("@LogText", Message)
                    cmd.Parameters.AddWithValue("@Funktion", Stacktrace)
                    cmd.Parameters.AddWithValue("@kzError", True)
                    Try
                        myConnection.Open()
                        cmd.ExecuteScalar()
                        myConnection.Close()
                    Catch ex As Exception
                        If Not myConnection.State = ConnectionState.Closed Then
                            myConnection.Close()
                        End If
                    End Try
                End Using
            End Using


        Catch ex As Exception
            srv.WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try

    End Sub
    Public Function getHostname() As String
        Return System.Net.Dns.GetHostName()
    End Function
    Public Function getIPAddress() As String
        ' Returns the third entry of the resolved address list, whatever its address family; fewer
        ' than three entries throws IndexOutOfRangeException.
        Return System.Net.Dns.GetHostEntry(getHostname).AddressList(2).ToString()
    End Function
    ''' <summary>
    ''' Copies each column of each row of the first table into the fields, so with several rows the
    ''' last one wins. A missing file leaves the fields unchanged. Boolean and Integer fields use
    ''' implicit string conversion, e.g. "True" or "30"; an unconvertible value or a missing column
    ''' throws, and the catch logs it using whatever fields were already set.
    ''' </summary>
    Private Sub ReadConfigFile()
        Try
            Dim configFile As New IO.FileInfo(ApplicationPath() + "\Config.xml")
            Dim dsExport As DataSet

            If configFile.Exists Then
                dsExport = New DataSet()
                dsExport.ReadXml(configFile.FullName)
                For Each dr As DataRow In dsExport.Tables(0).Rows

                    Server = dr.Item("Server").ToString
                    User = dr.Item("User").ToString
                    PW = dr.Item("PW").ToString
                    Port = dr.Item("Port").ToString
                    Database = dr.Item("Database").ToString
                    BackupPath = dr.Item("BackupPath").ToString
                    DeleteObjects = dr.Item("DeleteObjects").ToString
                    NonDeletedObjects = dr.Item("NonDeletedObjects").ToString
                    CommandTimeOut = dr.Item("CommandTimeOut").ToString
                    ProtokollActive = dr.Item("ProtokollActive").ToString
                    UNC_Path = dr.Item("UNC_Path").ToString
                    UNC_User = dr.Item("UNC_User").ToString
                    UNC_PW = dr.Item("UNC_PW").ToString
                    UNC_Domain = dr.Item("UNC_Domain").ToString
                    UNC_Using = dr.Item("UNC_Using").ToString

                Next
            End If
        Catch ex As Exception
            CreateLog(ex.Message, "MyJob.ReadConfigFile")
            srv.WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Success is set only after the dump completes, but pruning below runs whether or not it
    ''' succeeded; only this connection sets the utf8 character set.
    ''' </summary>
    Private Sub DoExport()


        Try

            Dim Success As Boolean = False

            Dim ConnStr As String = "server=" & Server & ";user=" & User & ";pwd=" & PW & ";database=" & Database & ";port=" & Port & ";Character Set=utf8;"
            Dim backupfile = ""
            Dim mc As New MySqlConnection(ConnStr)


            Try
                Using conn As MySqlConnection = mc
                    Using cmd As New MySqlCommand()
                        If CommandTimeOut > 0 Then
                            cmd.CommandTimeout = CommandTimeOut
                        End If
                        Using mb As New MySqlBackup(cmd)
                            cmd.Connection = mc
                            mc.Open()
                            If UNC_Using Then
                                ' Gives names such as shop_yyyy_MM_dd_HH_mm_ss.sql filled from
                                ' Now, which is the shape the pruning pattern looks for.
                                backupfile = BackupPath + "\" & Database & "_" & Format(Now, "yyyy_MM_dd") & "_" & Format(Now, "HH_mm_ss") & ".sql"

                                ' The log-on targets UNC_Path while the file goes to BackupPath,
                                ' so it only matters when BackupPath lies on that share.
                                Using obj As New UNCAccessWithCredentials.UNCAccessWithCredentials
                                    'Authentifizierungsinformationen erzeugen
                                    If obj.NetUseWithCredentials(UNC_Path, UNC_User, UNC_Domain, UNC_PW) Then
                                        mb.ExportToFile(backupfile)
                                    Else
                                        srv.WriteErrorLog("Backup konnte nicht gestartet werden. UNC-Anmeldung ist fehlgeschlagen")
                                        ' Leaves the inner Try before Success is set; the Using
                                        ' blocks still dispose the connection and MySqlBackup, and
                                        ' no database log row is written.
                                        Exit Try
                                    End If
                                End Using
                            Else
                                backupfile = BackupPath + "\" & Database & "_" & Format(Now, "yyyy_MM_dd") & "_" & Format(Now, "HH_mm_ss") & ".sql"
                                mb.ExportToFile(backupfile)
                            End If
                            mc.Close()
                            ' Reached only when nothing above threw and the UNC log-on, if used,
                            ' succeeded. It controls whether the run is recorded as a success.
                            Success = True
                        End Using
                    End Using
                End Using
            Catch ex As Exception
                CreateLog(ex.Message, "MyJob.DoExport")
                srv.WriteErrorLog(ex.Message & "_" & ex.StackTrace)
            End Try


            If Success Then
                WriteStdrdValues("LastMySQLBackup", Now.ToString)
                CreateLog("Erstelle ein Backup des MySQL-Servers: " & Server & vbNewLine & "Backup '" & backupfile & "' erfolgreich erstellt", "MyJob.DoExport")
            End If

            If DeleteObjects Then
                Try
                    If NonDeletedObjects >= 1 Then
                        Dim di As IO.DirectoryInfo = New IO.DirectoryInfo(BackupPath)
                        ' Matches the names this job writes, Database_yyyy_MM_dd_HH_mm_ss.sql, so
                        ' dumps of a database whose name begins with Database are not counted.
                        Dim aryFi As IO.FileInfo() = di.GetFiles(Database & "_????_??_??_??_??_??.sql")
                        Array.Sort(aryFi, New clsCompareFileInfo)
                        Dim fi As IO.FileInfo
                        Dim FileCount As Integer = 0
                        ' Example: 10 matching dumps with NonDeletedObjects = 7 give TargetCount
                        ' 3, so the first 3 files in clsCompareFileInfo order are deleted and 7
                        ' remain. With 7 or fewer files TargetCount is not positive and the loop
                        ' is skipped.
                        Dim TargetCount As Integer = aryFi.Length - NonDeletedObjects
                        If TargetCount > 0 Then
                            For Each fi In aryFi

                                FileCount = FileCount + 1
                                ' Every file is visited but only those within the first
                                ' TargetCount positions are deleted; a failed delete is logged and
                                ' the rest continue.
                                If TargetCount >= FileCount Then
                                    Try
                                        Dim Fname As String = fi.FullName
                                        fi.Delete()
                                        CreateLog("Lösche alte Backupdateien", "Datei: " & Fname & " erfolgreich gelöscht")
                                    Catch ex As Exception
                                        srv.WriteErrorLog(ex.Message & "_" & ex.StackTrace)
                                    End Try
                                End If

                            Next
                        End If
                    End If

                Catch ex As Exception
                    CreateLog(ex.Message, "MyJob.DoExport")
                    srv.WriteErrorLog(ex.Message & "_" & ex.StackTrace)
                End Try
            End If


        Catch ex As Exception
            srv.WriteErrorLog(ex.Message & "_" & ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Upserts the Stdrdwerte row keyed by feld: a SELECT decides between INSERT and UPDATE,
    ''' reopening the same connection for each. Without an As clause the result is an Object holding
    ''' True or False. If the SELECT fails, dt stays empty and an INSERT is attempted.
    ''' </summary>
    Private Function WriteStdrdValues(feld As String, value As String)
        Try

            Dim connStr = "server=" & Server & ";user=" & User & ";pwd=" & PW & ";database=" & Database & ";port=" & Port & ";"

            Dim mc As New MySqlConnection(connStr)

            Dim dt As New DataTable

            Dim SQL As String

            SQL = "SELECT * FROM Stdrdwerte WHERE feld = @feld "
            Using cmd = New MySqlCommand(SQL, mc)
                cmd.Parameters.AddWithValue("@feld", feld)
                Try
                    mc.Open()
                    Dim adapter = New MySqlDataAdapter(cmd)
                    adapter.Fill(dt)
                    adapter.Dispose()

                    mc.Close()
                Catch ex As Exception
                    If Not mc.State = ConnectionState.Closed Then
                        mc.Close()
                    End If
                    srv.WriteErrorLog(ex.Message & "_" & ex.StackTrace)
                End Try
            End Using

            If dt.Rows.Count = 0 Then
                SQL = "INSERT INTO Stdrdwerte (feld, wert) VALUES (@feld, @value)"
            Else
                SQL = "UPDATE Stdrdwerte SET wert = @value WHERE feld = @feld "
            End If

            Using cmd = New MySqlCommand(SQL, mc)


                cmd.Parameters.AddWithValue("@value", value)
                cmd.Parameters.AddWithValue("@feld", feld)
                Try
                    mc.Open()
                    cmd.ExecuteScalar()
                    mc.Close()
                    Return True
                Catch ex As Exception
                    If Not mc.State = ConnectionState.Closed Then
                        mc.Close()
                    End If
                    srv.WriteErrorLog(ex.Message & "_" & ex.StackTrace)
                    Return False
                End Try
            End Using

        Catch ex As Exception
            srv.WriteErrorLog(ex.Message & "_" & ex.StackTrace)
            Return False
        End Try
    End Function

End Class
