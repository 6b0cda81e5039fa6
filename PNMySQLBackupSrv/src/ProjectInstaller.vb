Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.ServiceProcess

''' <summary>
''' The installer that InstallUtil finds in the service exe: it installs PN_MySQL_Backup_Srv under
''' the display name "ZENDAVIO MySQL Backup", the name that the tray program asks for.
''' </summary>
<RunInstaller(True)>
Public Class ProjectInstaller
    Inherits Installer

    Public Sub New()
        Installers.Add(New ServiceProcessInstaller With {.Account = ServiceAccount.LocalSystem})
        Installers.Add(New ServiceInstaller With {.ServiceName = "PN_MySQL_Backup_Srv", .DisplayName = "ZENDAVIO MySQL Backup"})
    End Sub

End Class
