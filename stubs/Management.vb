' Stand-in for WMI (System.Management) on Mono, where ManagementObjectSearcher.Get is not
' implemented. It answers the two classes the programs ask for, from this machine's /etc/passwd and
' /proc: Win32_UserAccount (login accounts) and Win32_Process (running processes, with GetOwner).
' Only the class name after FROM is read; the WHERE of the callers' account query keeps every
' account with the values given here (SIDType 1, PasswordChangeable True), so it is not evaluated.
Imports System.IO
Imports System.Text

Namespace Global.System.Management

    Public Class ManagementObjectSearcher

        Private ReadOnly queryString As String

        Public Sub New(ByVal queryString As String)
            Me.queryString = queryString
        End Sub

        ''' <summary>Holds no query handle to release.</summary>
        Public Sub Dispose()
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim words As String() = queryString.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim className As String = words(Array.FindIndex(words, Function(w) w.ToLower = "from") + 1).ToLower
            Dim result As New ManagementObjectCollection
            Select Case className
                Case "win32_useraccount"
                    For Each fields As String() In PasswdEntries()
                        Dim uid As Integer = CInt(fields(2))
                        Dim shell As String = fields(6)
                        If (uid = 0 OrElse uid >= 1000) AndAlso Not (shell.EndsWith("nologin") OrElse shell.EndsWith("false")) Then
                            Dim account As New ManagementObject
                            account.Properties("Name") = fields(0)
                            account.Properties("FullName") = fields(4).Split(","c)(0)
                            account.Properties("SIDType") = 1
                            account.Properties("PasswordChangeable") = True
                            result.Add(account)
                        End If
                    Next
                Case "win32_process"
                    For Each folder As String In Directory.GetDirectories("/proc")
                        Dim pid As Integer
                        If Integer.TryParse(Path.GetFileName(folder), pid) Then
                            Try
                                Dim exe As String = ReadLink(folder & "/exe")
                                If exe <> String.Empty Then
                                    Dim process As New ManagementObject
                                    process.Properties("Name") = Path.GetFileName(exe)
                                    process.Properties("ProcessId") = pid
                                    process.OwnerUid = File.ReadAllLines(folder & "/status").First(Function(l) l.StartsWith("Uid:")).Split(New Char() {ControlChars.Tab, " "c}, StringSplitOptions.RemoveEmptyEntries)(1)
                                    result.Add(process)
                                End If
                            Catch ex As Exception
                                ' The process ended or can't be read: it is left out.
                            End Try
                        End If
                    Next
            End Select
            Return result
        End Function

        Friend Shared Function PasswdEntries() As IEnumerable(Of String())
            Return File.ReadAllLines("/etc/passwd").Select(Function(l) l.Split(":"c)).Where(Function(f) f.Length >= 7)
        End Function

        Private Declare Function readlink Lib "libc" (ByVal path As String, ByVal buffer As Byte(), ByVal size As IntPtr) As IntPtr

        Private Shared Function ReadLink(ByVal link As String) As String
            Dim buffer(4095) As Byte
            Dim length As Integer = readlink(link, buffer, New IntPtr(buffer.Length)).ToInt32
            If length <= 0 Then Return String.Empty
            Return Encoding.UTF8.GetString(buffer, 0, length)
        End Function

    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)

        ''' <summary>Holds no enumerator to release.</summary>
        Public Sub Dispose()
        End Sub
    End Class

    Public Class ManagementObject

        Friend ReadOnly Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Friend OwnerUid As String

        ''' <summary>Holds no WMI object to release.</summary>
        Public Sub Dispose()
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return Properties(propertyName)
            End Get
        End Property

        ''' <summary>
        ''' GetOwner, the one method called: the owner's account name in args(0), the machine name
        ''' in args(1).
        ''' </summary>
        Public Function InvokeMethod(ByVal methodName As String, ByVal args As Object()) As Object
            If methodName.ToLower <> "getowner" Then Throw New NotSupportedException(methodName)
            Dim owner As String() = ManagementObjectSearcher.PasswdEntries().FirstOrDefault(Function(f) f(2) = OwnerUid)
            args(0) = If(owner Is Nothing, OwnerUid, owner(0))
            args(1) = Environment.MachineName
            Return 0
        End Function

    End Class

End Namespace
