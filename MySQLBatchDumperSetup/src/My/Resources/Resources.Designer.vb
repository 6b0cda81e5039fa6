Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("MySQL_BatchDumper_Setup.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized string similar to CF9E97D4C2DADC882060BDC670FE7781 *Common.Logging.dll
        '''065250E54230E32FB931AFD77B86D624 *Common.Logging.xml
        '''.
        '''</summary>
        Friend ReadOnly Property Common_Logging() As String
            Get
                Return ResourceManager.GetString("Common_Logging", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to AB6C37944E6F87C30C2A5CA7955ACADD *Common.Logging.Core.dll
        '''2778BB3407604D3AB9A1C38C41FB9E0A *Common.Logging.Core.xml
        '''.
        '''</summary>
        Friend ReadOnly Property Common_Logging_Core() As String
            Get
                Return ResourceManager.GetString("Common_Logging_Core", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Common_Logging_Core1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Common_Logging_Core1", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Common_Logging_Core2() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Common_Logging_Core2", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Common_Logging1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Common_Logging1", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Common_Logging2() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Common_Logging2", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to &lt;configuration&gt;
        '''  &lt;configSections&gt;
        '''    &lt;section name="CommonEvolution" type="System.Configuration.NameValueSectionHandler, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089" /&gt;
        '''  &lt;/configSections&gt;
        '''  &lt;CommonEvolution&gt;
        '''    &lt;add key="LogClassConstructor_Message" value="Constructing class : {0}" /&gt;
        '''    &lt;add key="LogClassFunctionEnter_Message" value="Entering : {0}.{1}" /&gt;
        '''    &lt;add key="LogClassFunctionEnter_MessageParameters" value="[{0}.{1}]" /&gt;
        '''    &lt;add key="LogClassFunctionLeave_Message" value="Leaving : {0}.{1}" /&gt;
        '''	&lt;add key="LogClassFunctionActivity_Message" value="{0}" /&gt;
        '''  &lt;/CommonEvolution&gt;
        '''  &lt;system.diagnostics&gt;
        '''    &lt;sources&gt;     [rest of string was truncated]&quot;;.
        '''</summary>
        Friend ReadOnly Property Config() As String
            Get
                Return ResourceManager.GetString("Config", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property InstallUtil() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("InstallUtil", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Microsoft_Bcl_AsyncInterfaces() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Microsoft_Bcl_AsyncInterfaces", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Microsoft_Extensions_DependencyInjection_Abstractions() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Microsoft_Extensions_DependencyInjection_Abstractions", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Microsoft_Extensions_Logging_Abstractions() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Microsoft_Extensions_Logging_Abstractions", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 19EA0AA4BE06BF209EC71199008451FF *Microsoft.Threading.Tasks.dll
        '''.
        '''</summary>
        Friend ReadOnly Property Microsoft_Threading_Tasks() As String
            Get
                Return ResourceManager.GetString("Microsoft_Threading_Tasks", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 279DC2155BFCF1CEBD5F750DEA2FF161 *Microsoft.Threading.Tasks.Extensions.dll
        '''2AE6481A67ABAFA7A4DA44A5D5C4F0E3 *Microsoft.Threading.Tasks.Extensions.xml
        '''.
        '''</summary>
        Friend ReadOnly Property Microsoft_Threading_Tasks_Extensions() As String
            Get
                Return ResourceManager.GetString("Microsoft_Threading_Tasks_Extensions", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 19EA0AA4BE06BF209EC71199008451FF *Microsoft.Threading.Tasks.Extensions.Desktop.dll
        '''2AE6481A67ABAFA7A4DA44A5D5C4F0E3 *Microsoft.Threading.Tasks.Extensions.Desktop.xml
        '''.
        '''</summary>
        Friend ReadOnly Property Microsoft_Threading_Tasks_Extensions_Desktop() As String
            Get
                Return ResourceManager.GetString("Microsoft_Threading_Tasks_Extensions_Desktop", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Microsoft_Threading_Tasks_Extensions_Desktop1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Microsoft_Threading_Tasks_Extensions_Desktop1", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Microsoft_Threading_Tasks_Extensions1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Microsoft_Threading_Tasks_Extensions1", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Microsoft_Threading_Tasks1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Microsoft_Threading_Tasks1", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property MySQL_BatchDumper() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("MySQL_BatchDumper", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property MySQL_BatchDumper_Service() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("MySQL_BatchDumper_Service", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to B16D3A553FC5D32B4394A272CC9E19D2 *MySQL_BatchDumper_Service.vshost.exe
        '''.
        '''</summary>
        Friend ReadOnly Property MySQL_BatchDumper_Service_vshost_exe() As String
            Get
                Return ResourceManager.GetString("MySQL_BatchDumper_Service_vshost_exe", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property MySQL_BatchDumper_Service_vshost_exe1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("MySQL_BatchDumper_Service_vshost_exe1", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property MySQL_BatchDumper_StartStop() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("MySQL_BatchDumper_StartStop", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property MySQL_BatchDumper_vshost() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("MySQL_BatchDumper_vshost", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property MySQL_BatchDumper_vshost_exe() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("MySQL_BatchDumper_vshost_exe", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property MySql_Data() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("MySql_Data", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 7BFC5C1F122D4DA36D34370E62BD04DF *MySql.Data.dll
        '''.
        '''</summary>
        Friend ReadOnly Property MySql_Data1() As String
            Get
                Return ResourceManager.GetString("MySql_Data1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property MySqlBackup() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("MySqlBackup", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property MySqlConnector() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("MySqlConnector", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to EF1DFC5801193794B9FF1DE0926B1C41 *PN_MySQL_Backup.PROD.config
        '''4E3701FC1528A3F53D2108830FE2EECD *PN_MySQL_Backup.TEST.config
        '''93C6E5A8B0F7B4B3E518556AE062D7D0 *PN_MySQL_Backup.config
        '''83B490C8651EFC48DFDF8D07CE1C8134 *PN_MySQL_Backup.INTEGRATION.config
        '''.
        '''</summary>
        Friend ReadOnly Property PN_MySQL_Backup() As String
            Get
                Return ResourceManager.GetString("PN_MySQL_Backup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to E38B5BB3AE1940DABB0625A7F1C58301 *PN_MySQL_Backup.PROD.exe.config
        '''.
        '''</summary>
        Friend ReadOnly Property PN_MySQL_Backup_exe() As String
            Get
                Return ResourceManager.GetString("PN_MySQL_Backup_exe", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property PN_MySQL_Backup_Srv() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PN_MySQL_Backup_Srv", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to D1CF1D3FF11B6EC6DAABA77688DC4754 *PN_MySQL_Backup_Srv.exe.config
        '''2D1FB50A5211C9B83D6C36D9A59CEC49 *PN_MySQL_Backup_Srv.vshost.exe.config
        '''.
        '''</summary>
        Friend ReadOnly Property PN_MySQL_Backup_Srv_exe() As String
            Get
                Return ResourceManager.GetString("PN_MySQL_Backup_Srv_exe", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property PN_MySQL_Backup_Srv_vshost() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PN_MySQL_Backup_Srv_vshost", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to B9C7B28180418BFBD1241C044BA3C749 *PN_MySQL_Backup_Srv.vshost.exe
        '''.
        '''</summary>
        Friend ReadOnly Property PN_MySQL_Backup_Srv_vshost_exe() As String
            Get
                Return ResourceManager.GetString("PN_MySQL_Backup_Srv_vshost_exe", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property PN_MySQL_Backup_Srv_vshost_exe1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PN_MySQL_Backup_Srv_vshost_exe1", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to D13CCB3D7A8B8F8465CB5083D6E6B1B7 *PN_MySQL_Backup_Srv1.exe
        '''844E57AD9949891AE06A2BCC8270E94F *PN_MySQL_Backup_Srv1.vshost.exe
        '''.
        '''</summary>
        Friend ReadOnly Property PN_MySQL_Backup_Srv1() As String
            Get
                Return ResourceManager.GetString("PN_MySQL_Backup_Srv1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property PN_MySQL_Backup_Srv2() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PN_MySQL_Backup_Srv2", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property PN_MySQL_Backup_Srv3() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PN_MySQL_Backup_Srv3", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property PN_MySQL_Backup_vshost() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PN_MySQL_Backup_vshost", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 386A1648811E2084AC36D561CC90C16B *PN_MySQL_Backup.PROD.vshost.exe.config
        '''8DD2DC876FE674522A3D8EFADA214C8F *PN_MySQL_Backup.vshost.exe.config
        '''.
        '''</summary>
        Friend ReadOnly Property PN_MySQL_Backup_vshost_exe() As String
            Get
                Return ResourceManager.GetString("PN_MySQL_Backup_vshost_exe", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property PN_MySQL_Backup_vshost_exe1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PN_MySQL_Backup_vshost_exe1", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to C4558C4E37AF034BC534EBAF7678707E *Quartz.net
        '''.
        '''</summary>
        Friend ReadOnly Property PN_MySQL_Backup_vshost_exe2() As String
            Get
                Return ResourceManager.GetString("PN_MySQL_Backup_vshost_exe2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property PN_MySQL_Backup1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PN_MySQL_Backup1", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property PN_MySQL_Backup2() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PN_MySQL_Backup2", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to AC9BC7D50C1583171EA2C8B1AE77AB3D *Quartz.dll
        '''.
        '''</summary>
        Friend ReadOnly Property Quartz() As String
            Get
                Return ResourceManager.GetString("Quartz", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Quartz1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Quartz1", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Quartz2() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Quartz2", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property ServiceController() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ServiceController", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to {0}\InstallUtil.exe {0}\{1}.exe.
        '''</summary>
        Friend ReadOnly Property ServiceInstall() As String
            Get
                Return ResourceManager.GetString("ServiceInstall", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to sc stop {0} &amp;&amp; {1}\InstallUtil.exe /u {1}\{0}.exe.
        '''</summary>
        Friend ReadOnly Property ServiceUnInstall() As String
            Get
                Return ResourceManager.GetString("ServiceUnInstall", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property System_Buffers() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("System_Buffers", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property System_Diagnostics_DiagnosticSource() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("System_Diagnostics_DiagnosticSource", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property System_Memory() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("System_Memory", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property System_Numerics_Vectors() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("System_Numerics_Vectors", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property System_Resources_Extensions() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("System_Resources_Extensions", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property System_Runtime_CompilerServices_Unsafe() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("System_Runtime_CompilerServices_Unsafe", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property System_Threading_Tasks_Extensions() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("System_Threading_Tasks_Extensions", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property UNCAccessWithCredentials() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("UNCAccessWithCredentials", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property UNCAccessWithCredentials1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("UNCAccessWithCredentials1", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to 8C72FC401EA8CD2BE564134A3F117269 *Zlib.Portable.xml
        '''.
        '''</summary>
        Friend ReadOnly Property Zlib_Portable() As String
            Get
                Return ResourceManager.GetString("Zlib_Portable", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Zlib_Portable1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Zlib_Portable1", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property
    End Module
End Namespace
