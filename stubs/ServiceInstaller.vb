' Stand-in for the Windows service control manager's installers (System.ServiceProcess's
' ServiceInstaller and ServiceProcessInstaller) on Mono, where they are not implemented:
' ServiceInstaller.Install writes the service's entry in the SCM's database, the registry key
' HKLM\SYSTEM\CurrentControlSet\Services\<name>, and Uninstall deletes it. ServiceProcessInstaller
' only holds the account the service runs under; there is no account to set up here.
Imports Microsoft.Win32

Namespace Global.System.ServiceProcess

    Public Class ServiceInstaller
        Inherits Global.System.Configuration.Install.Installer

        Public Property DisplayName As String
        Public Property ServiceName As String
        Public Property StartType As ServiceStartMode

        Public Overrides Sub Install(ByVal stateSaver As IDictionary)
            MyBase.Install(stateSaver)
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(ServiceController.ServicesKey & ServiceName)
                key.SetValue("ImagePath", Context.Parameters("assemblypath"))
                key.SetValue("DisplayName", DisplayName)
                key.SetValue("Start", CInt(StartType))
                key.SetValue("Type", 16)
            End Using
        End Sub

        Public Overrides Sub Uninstall(ByVal savedState As IDictionary)
            MyBase.Uninstall(savedState)
            Registry.LocalMachine.DeleteSubKeyTree(ServiceController.ServicesKey & ServiceName, False)
        End Sub

    End Class

    Public Class ServiceProcessInstaller
        Inherits Global.System.Configuration.Install.Installer

        Public Property Account As ServiceAccount
        Public Property Password As String
        Public Property Username As String

    End Class

End Namespace
