Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq

''' <summary>
''' The tests run with xunit.console.exe in this output folder as the entry assembly, so the
''' programs under test keep Config.xml and Error.txt here, as beside the installed programs.
''' The database settings point at the MariaDB on this machine that .ci/run starts.
''' </summary>
Module Helpers

    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly ConfigFile As String = Path.Combine(Folder, "Config.xml")
    Public ReadOnly Server As String = If(Environment.GetEnvironmentVariable("TEST_DB_HOST"), "127.0.0.1")
    Public Const User As String = "backup"
    Public Const Password As String = "backup"
    Public Const Database As String = "backup_test"

    ''' <summary>Writes Config.xml in the layout of the tray program's forms; pairs of name and value override the defaults.</summary>
    Sub WriteConfig(ParamArray values As String())
        Dim row As New Dictionary(Of String, String) From {
            {"Server", Server}, {"User", User}, {"PW", Password}, {"Port", "3306"}, {"Database", Database},
            {"BackupPath", ""}, {"CommandTimeout", "0"}, {"UNC_Path", ""}, {"UNC_User", ""}, {"UNC_PW", ""},
            {"UNC_Domain", ""}, {"UNC_Using", "false"}, {"Backup", "Once"}, {"StartDate", "2099-01-01T00:00:00"},
            {"StartTime", "00:00:00"}, {"RepeatDay", "0"}, {"Monday", "false"}, {"Tuesday", "false"},
            {"Wednesday", "false"}, {"Thursday", "false"}, {"Friday", "false"}, {"Saturday", "false"},
            {"Sunday", "false"}, {"DeleteObjects", "false"}, {"NonDeletedObjects", "0"}, {"ProtokollActive", "false"}}
        For i As Integer = 0 To values.Length - 1 Step 2
            row(values(i)) = values(i + 1)
        Next
        Call New XElement("ZENDAVIO", New XElement("Config", row.Select(Function(field) New XElement(field.Key, field.Value)))).Save(ConfigFile)
    End Sub

    Function ReadConfig() As DataRow
        Dim ds As New DataSet
        ds.ReadXml(ConfigFile)
        Return ds.Tables(0).Rows(0)
    End Function

    Function CallPrivate(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Function

    Function GetPrivate(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    Function Query(sql As String, Optional db As String = Database) As DataTable
        Using conn As New MySqlConnection(String.Format("server={0};user={1};pwd={2};port=3306;database={3}", Server, User, Password, db))
            conn.Open()
            Dim table As New DataTable
            table.Load(New MySqlCommand(sql, conn).ExecuteReader())
            Return table
        End Using
    End Function

    ''' <summary>A fresh database with three customers and the schema that the service ships.</summary>
    Sub ResetDatabase()
        Query("DROP DATABASE IF EXISTS " & Database & "; CREATE DATABASE " & Database, "mysql")
        Query(File.ReadAllText(Path.Combine(Folder, "../../PNMySQLBackupSrv/src/Schema.sql")) &
              "CREATE TABLE kunden (id INT PRIMARY KEY, name VARCHAR(50));" &
              "INSERT INTO kunden VALUES (1, 'Anna'), (2, 'Bernd'), (3, 'Clara');")
    End Sub

    Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 30)
        Dim deadline As DateTime = Now.AddSeconds(seconds)
        While Not condition() AndAlso Now < deadline
            Threading.Thread.Sleep(200)
        End While
        Assert.True(condition())
    End Sub

    ''' <summary>A log past 2 MiB is renamed with the date and time appended, also where the short date has slashes, and the entry starts a new Error.txt beside the program.</summary>
    Sub AssertErrorLogRotates(writeErrorLog As Action(Of String))
        Dim errorLog As String = Path.Combine(Folder, "Error.txt")
        For Each rotated As String In Directory.GetFiles(Folder, "Error.txt_*")
            File.Delete(rotated)
        Next
        File.WriteAllText(errorLog, New String("x"c, 2097153))

        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            writeErrorLog("Fehler nach dem Wechsel")
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try

        Assert.Equal(2097153, New FileInfo(Directory.GetFiles(Folder, "Error.txt_*").Single()).Length)
        Assert.Contains("Fehler nach dem Wechsel", File.ReadAllText(errorLog))
        Assert.True(New FileInfo(errorLog).Length < 1000)
    End Sub

End Module
