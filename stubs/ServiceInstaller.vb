' Stand-in for the Windows service control manager's installer (System.ServiceProcess.ServiceInstaller)
' on Mono, where it is not implemented: Install writes the service's entry in the SCM's database,
' the registry key HKLM\SYSTEM\CurrentControlSet\Services\<name>, and Uninstall deletes it.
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

End Namespace
