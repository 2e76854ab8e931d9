' Stand-in for the Windows service control manager (System.ServiceProcess.ServiceController) on
' Mono, where it is not implemented. The SCM's database is the registry key
' HKLM\SYSTEM\CurrentControlSet\Services\<name>; a running service is the mono-service process
' whose lock file is /tmp/<name>.lock (mono-service -l:/tmp/<name>.lock <exe>), paused with SIGUSR1
' and continued with SIGUSR2.
Imports System.IO
Imports Microsoft.Win32

Namespace Global.System.ServiceProcess

    Public Class ServiceController

        Friend Const ServicesKey As String = "SYSTEM\CurrentControlSet\Services\"

        Public ReadOnly Property ServiceName As String

        Public Sub New(ByVal name As String)
            ServiceName = name
        End Sub

        ''' <summary>Holds no service handle to release.</summary>
        Public Sub Dispose()
        End Sub

        Public Shared Function GetServices(ByVal machineName As String) As ServiceController()
            Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(ServicesKey)
                If key Is Nothing Then Return New ServiceController() {}
                Return Array.ConvertAll(key.GetSubKeyNames(), Function(name) New ServiceController(name))
            End Using
        End Function

        ''' <summary>
        ''' /tmp/&lt;name&gt;.lock; the name is matched ignoring case, as the SCM matches service names
        ''' (Mono's registry gives key names in lower case).
        ''' </summary>
        Private ReadOnly Property LockFile As String
            Get
                Dim existing As String = Directory.GetFiles("/tmp", "*.lock").FirstOrDefault(Function(f) Path.GetFileName(f).ToLower = ServiceName.ToLower & ".lock")
                Return If(existing, "/tmp/" & ServiceName & ".lock")
            End Get
        End Property

        ''' <summary>
        ''' The process id in the lock file, or 0 when that process isn't alive.
        ''' </summary>
        Private Function RunningPid() As Integer
            Dim pid As Integer
            Dim lock As String = LockFile
            If File.Exists(lock) AndAlso Integer.TryParse(File.ReadAllText(lock).Trim, pid) AndAlso Directory.Exists("/proc/" & pid) Then Return pid
            Return 0
        End Function

        Public ReadOnly Property Status As ServiceControllerStatus
            Get
                Return If(RunningPid() = 0, ServiceControllerStatus.Stopped, ServiceControllerStatus.Running)
            End Get
        End Property

        Public ReadOnly Property CanPauseAndContinue As Boolean
            Get
                Return RunningPid() <> 0
            End Get
        End Property

        Private Declare Function kill Lib "libc" (ByVal pid As Integer, ByVal signal As Integer) As Integer

        Private Sub Signal(ByVal number As Integer)
            Dim pid As Integer = RunningPid()
            If pid = 0 Then Throw New InvalidOperationException("Service " & ServiceName & " is not running.")
            kill(pid, number)
        End Sub

        Public Sub Pause()
            Signal(10) ' SIGUSR1
        End Sub

        Public Sub [Continue]()
            Signal(12) ' SIGUSR2
        End Sub

        Public Sub Start()
            Dim imagePath As Object = Registry.LocalMachine.OpenSubKey(ServicesKey & ServiceName)?.GetValue("ImagePath")
            If imagePath Is Nothing Then Throw New InvalidOperationException("Service " & ServiceName & " was not found.")
            Dim info As New ProcessStartInfo("mono-service", "-l:" & LockFile & " """ & imagePath.ToString & """")
            info.UseShellExecute = False
            info.WorkingDirectory = Path.GetDirectoryName(imagePath.ToString)
            Process.Start(info).WaitForExit()
        End Sub

    End Class

End Namespace
