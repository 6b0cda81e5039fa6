' Stand-in for InstallUtil.exe, the .NET Framework tool that runs the installer classes of an
' assembly, since Mono has no Service Control Manager on Linux. "InstallUtil [/u] <service exe>"
' registers (with /u removes) each service that the exe's RunInstaller classes declare, under its
' ServiceName with its DisplayName and the exe's path, as a file in the folder ServiceControlManager
' of the common application data, where the ServiceController stand-in finds it.
Imports System.ComponentModel
Imports System.Configuration.Install

Module InstallUtil

    Sub Main(args As String())
        Dim exe As String = IO.Path.GetFullPath(args(args.Length - 1).Replace("\"c, IO.Path.DirectorySeparatorChar))
        Dim services As String = IO.Directory.CreateDirectory(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ServiceControlManager")).FullName
        For Each installerType As Type In Reflection.Assembly.LoadFrom(exe).GetTypes()
            If Not TypeDescriptor.GetAttributes(installerType).Contains(RunInstallerAttribute.Yes) Then Continue For
            For Each installer As Object In DirectCast(Activator.CreateInstance(installerType), Installer).Installers
                If TypeName(installer) <> "ServiceInstaller" Then Continue For
                If args(0) = "/u" Then
                    IO.File.Delete(IO.Path.Combine(services, installer.ServiceName))
                    Console.WriteLine("Dienst {0} entfernt.", installer.ServiceName)
                Else
                    IO.File.WriteAllLines(IO.Path.Combine(services, installer.ServiceName), {CStr(installer.DisplayName), exe})
                    Console.WriteLine("Dienst {0} ({1}) installiert.", installer.ServiceName, installer.DisplayName)
                End If
            Next
        Next
    End Sub

End Module
