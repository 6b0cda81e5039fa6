' Hosts a Windows service. Main hands a new PN_MySQL_Backup to ServiceBase.Run. OnStart checks for
' Config.xml beside the executable and queues ServiceWorkerThread, which creates and starts a
' JobScheduler kept in the scheduler field for OnStop. WriteErrorLog appends to a size-rotated
' Error.txt and is the error sink MyJob reaches through its own instance of this class. The file
' also defines a queue-based FileLogger with its LogEntry records, a path-keyed container of
' FileSystemEventState objects, and GetUNCPath, which turns mapped-drive paths into UNC paths
' through mpr.dll.
#Region "imports"
Imports System
Imports System.Collections
Imports System.ComponentModel
Imports System.IO
Imports System.ServiceProcess
Imports System.Threading
Imports System.Collections.Generic
Imports System.Text
#End Region

#Region "LogEntry class"
''' <summary>
''' TimeStamp is taken at construction, which is when FileLogger queues the entry, not when it is
''' written to the file.
''' </summary>
Class LogEntry
    Sub New(ByVal message As String,
            ByVal isError As Boolean)
        Me.TimeStamp = DateTime.Now
        Me.Message = message
        Me.IsError = isError
    End Sub

    Public ReadOnly Property TimeStamp As DateTime

    Public ReadOnly Property Message As String

    Public ReadOnly Property IsError As Boolean
End Class
#End Region

#Region "FileLogger class"
''' <summary>
''' Callers only enqueue under a lock; one thread started in the constructor drains the queue to
''' LogFilePath. It is a foreground thread, so it keeps the process alive until Dispose sets
''' _isStopping.
''' </summary>
Class FileLogger

    Private ReadOnly _logThread As Thread
    Private ReadOnly _logEntries As Queue(Of LogEntry)
    Private _isStopping As Boolean

    Public Sub New(ByVal logFilePath As String,
                   ByVal retentionHours As Integer)
        If String.IsNullOrEmpty(logFilePath) Then
            Throw New ArgumentException("Invalid Path [LogFilePath].", "logFilePath")
        End If
        If retentionHours <= 0 Then
            Throw New ArgumentException("Invalid Retention [RententionHours]. The value sould be > 0", "retentionHours")
        End If

        Me.LogFilePath = logFilePath
        Me.RetentionHours = retentionHours

        _logEntries = New Queue(Of LogEntry)()
        _logThread = New Thread(AddressOf WriteEntries)
        _logThread.Start()
    End Sub

#Region "Properties"

    Public ReadOnly Property LogFilePath As String
    Public ReadOnly Property RetentionHours As Integer

#End Region

#Region "Public methods"

    Public Sub Log(ByVal message As String)
        EnqueueLog(message, False)
    End Sub

    Public Sub LogError(ByVal message As String)
        EnqueueLog(message, True)
    End Sub

    Public Sub Dispose()
        _isStopping = True
    End Sub

#End Region

#Region "Private methods"

    ''' <summary>
    ''' Polls every 100 ms. When entries exist it opens the file for append and writes the whole
    ''' queue while holding the lock, so Log and LogError callers wait until the batch is done. Once
    ''' _isStopping is seen, the loop ends and entries still queued are not written.
    ''' </summary>
    Private Sub WriteEntries()
        While (Not _isStopping)
            Dim hasEntries As Boolean

            SyncLock _logEntries
                hasEntries = _logEntries.Count > 0
            End SyncLock

            'Proceeds only if there are log entries stored.
            If hasEntries Then
                Using writer As StreamWriter = New StreamWriter(LogFilePath, True)
                    'Writes all the entries to the file before unlocking to the reads and write to the log.
                    SyncLock _logEntries
                        Dim entry As LogEntry
                        While _logEntries.Count > 0
                            entry = _logEntries.Dequeue()

                            WriteEntry(entry, writer)
                        End While
                    End SyncLock

                    writer.Close()
                End Using
            Else
                'If there are no entries, waits a small time to query the presence again.
                Thread.Sleep(100)
            End If
        End While
    End Sub

    Private Sub WriteEntry(ByVal entry As LogEntry,
                           ByVal writer As StreamWriter)

        ' Lines look like "yyyy-MM-dd HH:mm:ss | message"; IsError is not written, so Log and
        ' LogError produce identical lines.
        writer.WriteLine(entry.TimeStamp.ToString("yyyy-MM-dd HH:mm:ss") & " | " & entry.Message)
    End Sub

    Private Sub EnqueueLog(ByVal message As String,
                           ByVal isError As Boolean)

        Dim entry As LogEntry
        entry = New LogEntry(message, isError)

        SyncLock _logEntries
            _logEntries.Enqueue(entry)
        End SyncLock
    End Sub

#End Region

End Class
#End Region

#Region "FileSystemEventsContainer class"

''' <summary>
''' Keys are FileInfo.FullName strings, so two FileInfo objects for the same path share one entry;
''' the three members below lock SyncRoot.
''' </summary>
Class FileSystemEventsContainer
    Inherits Hashtable

#Region "Public methods"

    Public Overloads Function ContainsKey(ByVal key As FileInfo) As Boolean
        SyncLock Me.SyncRoot
            Dim fse As FileSystemEventState

            ' The Hashtable indexer returns Nothing for a missing key, so an absent path and a
            ' value of another type both give False.
            fse = TryCast(MyBase.Item(key.FullName),
                          FileSystemEventState)

            If fse Is Nothing Then
                Return False
            Else
                Return True
            End If
        End SyncLock
    End Function

    Public Sub [Add](ByVal key As FileInfo)
        SyncLock Me.SyncRoot
            Dim fse As FileSystemEventState

            fse = New FileSystemEventState(key)

            ' Hashtable.Add throws ArgumentException when this path is already a key.
            MyBase.Add(key.FullName, fse)
        End SyncLock
    End Sub

    Public Overloads Sub Remove(ByVal file As FileInfo)
        SyncLock Me.SyncRoot
            Dim fse As FileSystemEventState

            fse = TryCast(MyBase.Item(file.FullName),
                          FileSystemEventState)

            If fse IsNot Nothing Then
                MyBase.Remove(file.FullName)
            End If
        End SyncLock
    End Sub

#End Region


End Class

#End Region

#Region "PN_MySQL_Backup class"
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class PN_MySQL_Backup : Inherits ServiceBase

    Private components As IContainer
    Friend WithEvents EventLog1 As EventLog

    Private stopping As Boolean
    Private stoppedEvent As ManualResetEvent

#Region "Class Members"
    Public IsRunning As Boolean

#End Region

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' The entry point of the process. Windows services should not automatically show up, the 
    ''' user should manually start new instances of the service.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    <MTAThread()> _
    Public Shared Sub Main()
        Dim servicesToRun As ServiceBase()

        ' ServiceBase.Run blocks, dispatching start and stop requests from the service control
        ' manager until the service ends.
        servicesToRun = New ServiceBase() {New PN_MySQL_Backup}

        ServiceBase.Run(servicesToRun)
    End Sub

    ''' <summary>
    ''' Required by the Component Designer. Do not modify 
    ''' this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        Me.EventLog1 = New System.Diagnostics.EventLog
        CType(Me.EventLog1, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'EventLog1
        '
        Me.EventLog1.Log = "PN_MySQL-Backup_NewLog"
        Me.EventLog1.Source = "PN_MySQL-Backup"
        '
        'PN_MySQL_Backup
        '
        Me.ServiceName = "PN_MySQL_Backup_Srv"
        CType(Me.EventLog1, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private Function GetErrorMessage()

    End Function

    Private Sub WatcherOnCreated()
    End Sub

    ''' <summary>
    ''' Work is pushed to a thread-pool thread so OnStart returns promptly. Without Config.xml
    ''' beside the executable the service stops itself, since MyJob reads its settings from that
    ''' same file.
    ''' </summary>
    Protected Overrides Sub OnStart(ByVal args As String())
        Try
            IsRunning = False
            If File.Exists(ApplicationPath() + "\Config.xml") Then
                ' Start a thread that will perform the main task of the service
                ThreadPool.QueueUserWorkItem(New WaitCallback(AddressOf Me.ServiceWorkerThread))

            Else

                Me.Stop()

            End If

        Catch ex As Exception

            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
            Me.Stop()

        End Try
    End Sub

    Protected Overrides Sub OnStop()
        ' scheduler is still Nothing if the worker thread has not run yet or JobScheduler's
        ' constructor threw.
        If scheduler IsNot Nothing Then scheduler.Stop()
    End Sub


    ''' <summary>
    ''' Assigned on the thread-pool thread in ServiceWorkerThread and read in OnStop on the service
    ''' thread.
    ''' </summary>
    Dim scheduler As JobScheduler

    ''' <summary>
    ''' A failure while constructing or starting JobScheduler is logged and stops the service.
    ''' </summary>
    Private Sub ServiceWorkerThread(ByVal state As Object)
        Try
            scheduler = New JobScheduler
            scheduler.Start()

        Catch ex As Exception

            WriteErrorLog(ex.Message & "_" & ex.StackTrace)
            Me.Stop()

        End Try

    End Sub

    Protected Overrides Sub OnContinue()
        MyBase.OnContinue()
    End Sub

    ''' <summary>
    ''' InitializeComponent sets ServiceName and EventLog1, so it runs here before Main passes the
    ''' instance to ServiceBase.Run.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        Me.stopping = False
        Me.stoppedEvent = New ManualResetEvent(False)
    End Sub

#Region "Internal aux methods"

    ''' <summary>
    ''' Appends to Error.txt beside the entry assembly. Above 2097152 bytes (2 × 1024 × 1024) the
    ''' file is renamed with the date and time appended, and a new one is started. Every exception is
    ''' swallowed, so logging never throws into callers.
    ''' </summary>
    Public Sub WriteErrorLog(ByVal ErrorMessage As String)
        Try
            Dim lFile As String = ApplicationPath() & "\Error.txt"
            If lFile <> "" Then
                Dim f As New FileInfo(lFile)
                ' Example: a file of 2097153 bytes is renamed to Error.txt_ followed by Now as
                ' yyyy_MM_dd_HH_mm_ss, and the write below then starts a new Error.txt.
                If f.Exists Then
                    'Archivos no mayores de 2Mb
                    If f.Length > 2097152 Then f.MoveTo(lFile & "_" & Format(Now, "yyyy_MM_dd_HH_mm_ss"))
                End If
                ' OpenOrCreate plus the seek to the end appends. Each entry is a blank line, the
                ' current time, the message and a dashed separator line.
                Using s As New FileStream(lFile, FileMode.OpenOrCreate, FileAccess.Write), w As New StreamWriter(s)
                    w.BaseStream.Seek(0, SeekOrigin.End)
                    w.WriteLine()
                    w.Write(Now)
                    w.Write(" " + ErrorMessage + vbCrLf + "---------------------------------------------------------------------------------------------------------------------------------")
                    w.Close()
                    s.Close()
                End Using
            End If
        Catch
            'No log Error
        End Try
    End Sub


    Private Function ApplicationPath() As String
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location)
    End Function

    ''' <summary>
    ''' This is the ANSI entry point of Win32 WNetGetConnection. Given a local name such as "Z:", it
    ''' fills lpszRemoteName with the connected remote name and returns 0 on success. VBByRefStr
    ''' lets the preallocated string come back filled.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("mpr.dll", EntryPoint:="WNetGetConnectionA", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
    Public Shared Function WNetGetConnection(<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef lpszLocalName As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef lpszRemoteName As String, ByRef cbRemoteName As Integer) As Integer
    End Function


    ''' <summary>
    ''' Example: with Z: mapped to \\host\share, "Z:\dumps\a.sql" becomes
    ''' "\\host\share\dumps\a.sql". A path already starting with \\ is returned as is. A non-network
    ''' drive or a failed lookup logs to Error.txt and returns an empty string.
    ''' </summary>
    Private Function GetUNCPath(ByVal sFilePath As String) As String

        Dim LocalDrives() As System.IO.DriveInfo
        LocalDrives = System.IO.DriveInfo.GetDrives()
        Dim d As DriveInfo
        Dim lConnResult As Integer
        Dim sDriv As String
        Dim sRet As String
        Dim dType As Integer
        Dim sRemotePath As New Text.StringBuilder
        Dim Buffer As String
        Dim BufferSize As Integer
        Dim ii As Integer
        Dim jj As Integer
        Dim cc As Char

        'If the drive Is already a UNC Path... return that
        If sFilePath.StartsWith("\\") Then
            sRet = sFilePath

        Else

            'SETUP A BUFFER AND GET THE CONNECTION INFO
            Buffer = Space(160)
            sRet = ""
            ' The first three characters, e.g. "Z:\", are compared with DriveInfo.Name; a path
            ' shorter than three characters throws here, outside any Try.
            sDriv = sFilePath.Substring(0, 3)

            For Each d In LocalDrives
                If d.Name = sDriv Then
                    dType = d.DriveType
                    Exit For
                End If
            Next


            ' dType stays 0 when no drive name matches.
            If dType = DriveType.Network Then  'IN CASE ITS A NETWORK DRIVE

                BufferSize = Buffer.Length
                ' Only the drive letter and colon are passed; BufferSize tells the API how many
                ' characters the 160-space buffer holds.
                lConnResult = WNetGetConnection(sFilePath.Substring(0, 2), Buffer, BufferSize)
                If lConnResult = 0 Then 'SUCCESS!

                    'REMOVE ANY TRAILING NULLS
                    Buffer = Buffer.Trim()

                    ' Copies characters up to the first NUL, which ends the remote name inside the
                    ' buffer.
                    For jj = 0 To Buffer.Length() - 1
                        cc = Buffer.Chars(jj)
                        ii = Asc(cc)
                        If ii > 0 Then
                            sRemotePath.Append(cc)
                        Else
                            Exit For
                        End If
                    Next

                    'RETURN THE UNC PATH
                    sRemotePath.Append(sFilePath.Substring(2))
                    sRet = sRemotePath.ToString
                Else
                    WriteErrorLog("UNC Pfad nicht erreichbar")
                End If

            Else
                WriteErrorLog("Lokaler Pfad nicht verfügbar")
            End If

        End If

        Return sRet

    End Function

#End Region

End Class
#End Region

#Region "FileSystemEventState class"

''' <summary>
''' Holds one file for FileSystemEventsContainer, with a Guid new to each instance and a public
''' attempt counter starting at 0.
''' </summary>
Class FileSystemEventState

#Region "Public constructor"

    Public Sub New(ByVal file As FileInfo)
        Me.Guid = Guid.NewGuid()

        Me.File = file
    End Sub

#End Region

#Region "Public properties"

    Public ReadOnly Property Guid As Guid

#End Region

#Region "Public fields"

    Public ReadOnly File As FileInfo

    Public NumberOfAttemps As Integer = 0

#End Region

End Class

#End Region
