Option Explicit On 

Imports System.ServiceProcess
Imports Microsoft.Win32
Imports System.Management
Imports System.Collections
Imports valviRel.Tools.Globals
Imports valviRel.Tools.Globals.Messages


''' <summary>
''' Installer picked up by the install tool because of RunInstaller(True); its child installers
''' register the GameTime service, and OnAfterInstall then seeds per-user registry defaults and
''' starts the service.
''' </summary>
<System.ComponentModel.RunInstaller(True)> Public Class ProjectInstaller
    Inherits System.Configuration.Install.Installer

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Sets the account the service process runs under (LocalSystem, with no user name or
    ''' password).
    ''' </summary>
    Friend WithEvents ServiceProcessInstaller1 As System.ServiceProcess.ServiceProcessInstaller
    ''' <summary>
    ''' Carries the service name "GameTime", which OnAfterInstall and set2Interactive must use
    ''' unchanged to find the service and its registry key.
    ''' </summary>
    Friend WithEvents ServiceInstaller1 As System.ServiceProcess.ServiceInstaller

    'Installer overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
        ' Forces a full collection, waits for finalizers, then collects again so objects released
        ' by those finalizers are reclaimed too.
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
        System.GC.Collect()
    End Sub

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ServiceProcessInstaller1 = New System.ServiceProcess.ServiceProcessInstaller()
        Me.ServiceInstaller1 = New System.ServiceProcess.ServiceInstaller()
        '
        'serviceProcessInstaller1
        '
        Me.ServiceProcessInstaller1.Account = System.ServiceProcess.ServiceAccount.LocalSystem
        Me.ServiceProcessInstaller1.Password = Nothing
        Me.ServiceProcessInstaller1.Username = Nothing
        '
        'ServiceInstaller1
        '
        Me.ServiceInstaller1.DisplayName = "GameTime"
        Me.ServiceInstaller1.ServiceName = "GameTime"
        Me.ServiceInstaller1.StartType = System.ServiceProcess.ServiceStartMode.Automatic
        '
        'ProjectInstaller
        '
        Me.Installers.AddRange(New System.Configuration.Install.Installer() {Me.ServiceProcessInstaller1, Me.ServiceInstaller1})

    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
        System.GC.Collect()
    End Sub

    ''' <summary>
    ''' Runs after the child installers have registered the service, so the Services\GameTime key
    ''' exists for set2Interactive. Both registry steps happen before Start, so the service sees
    ''' them on its first run. Those two methods log their own errors, so only the controller or
    ''' Start can throw into this Catch.
    ''' </summary>
    Protected Overrides Sub OnAfterInstall(ByVal savedState As System.Collections.IDictionary)
        MyBase.OnAfterInstall(savedState)

        Dim sc As ServiceController


        Try
            sc = New ServiceController("GameTime")
            Me.set2Interactive()
            Me.setUserList()

            sc.Start()

        Catch ex As Exception
            Call LogMessage(ex, Me.GetType.ToString & ".onAfterInstall", LogStyles.LogFile, "valviRel")
        Finally
            If Not IsNothing(sc) Then sc.Dispose()
            sc = Nothing
        End Try
    End Sub

    Protected Sub set2Interactive()
        Try
            ' Wraps the service's key under HKLM\SYSTEM\CurrentControlSet\Services, where Windows
            ' keeps the service Type value.
            Dim reg As New valviRel.Tools.Globals.Registry(Microsoft.Win32.Registry.LocalMachine, "SYSTEM\CurrentControlSet", "Services", "GameTime")
            Dim mValue As Object = reg.ReadRegKey("Type", Nothing)
            Dim mIntValue As Integer = 272


            ' Writes only when Type already exists and differs. An absent value stays absent, and
            ' an equal one is not rewritten.
            If IsNothing(mValue) = False Then
                If mValue <> mIntValue Then
                    reg.WriteRegKey("Type", mIntValue)
                End If
            End If

            reg = Nothing
            mValue = Nothing

        Catch ex As Exception
            Call LogMessage(ex, Me.GetType.ToString & ".set2Interactive", LogStyles.LogFile, "valviRel")
        End Try
    End Sub

    Protected Sub setUserList()
        Dim mUser As Management.ManagementObject
        Dim mCol As Management.ManagementObjectCollection
        Dim mMoSearch As Management.ManagementObjectSearcher
        Dim mQuery As String
        Dim mReg As valviRel.Tools.Globals.Registry
        Dim mRegMasterAdmin As valviRel.Tools.Globals.Registry
        Try
            ' Root key under HKLM\Software\ValtaRen. Every user gets a subkey of it named after
            ' the account.
            mReg = New valviRel.Tools.Globals.Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", "valviRel GameTimeController")

            ' AND binds tighter than OR, so the filter is (SIDType=1 AND FullName="") OR
            ' (PasswordChangeable=True AND FullName<>""). An account with an empty full name is
            ' taken only if SIDType is 1. One with a full name is taken only if PasswordChangeable
            ' is True.
            mQuery = "Select * from  Win32_UserAccount"
            mQuery += " WHERE "
            mQuery += "SIDType=1"
            mQuery += " AND FullName=" & Chr(34) & Chr(34)
            mQuery += " OR (PasswordChangeable=True"
            mQuery += " AND FullName<>" & Chr(34) & Chr(34) & ")"

            mMoSearch = New Management.ManagementObjectSearcher(mQuery)
            mCol = mMoSearch.Get

            ' Deletes any subkey named Applications directly beneath the root, before the user
            ' keys are written.
            removeRegApplications(mReg)

            For Each mUser In mCol
                ' The name becomes part of every key path below, so null or empty names are
                ' skipped.
                If IsNothing(mUser("Name")) = False Then
                    If mUser("Name").ToString <> String.Empty Then
                        ' Creates each level of the path in turn. Schedule gets seven child keys,
                        ' 0 to 6, one for each day.
                        mReg.CreateSubKey(mUser("Name").ToString & "\Applications")
                        mReg.CreateSubKey(mUser("Name").ToString & "\Applications\MasterAdmin")
                        mReg.CreateSubKey(mUser("Name").ToString & "\Applications\MasterAdmin\Schedule")
                        mReg.CreateSubKey(mUser("Name").ToString & "\Applications\MasterAdmin\Schedule\0")
                        mReg.CreateSubKey(mUser("Name").ToString & "\Applications\MasterAdmin\Schedule\1")
                        mReg.CreateSubKey(mUser("Name").ToString & "\Applications\MasterAdmin\Schedule\2")
                        mReg.CreateSubKey(mUser("Name").ToString & "\Applications\MasterAdmin\Schedule\3")
                        mReg.CreateSubKey(mUser("Name").ToString & "\Applications\MasterAdmin\Schedule\4")
                        mReg.CreateSubKey(mUser("Name").ToString & "\Applications\MasterAdmin\Schedule\5")
                        mReg.CreateSubKey(mUser("Name").ToString & "\Applications\MasterAdmin\Schedule\6")

                        ' A second wrapper is aimed at this user's MasterAdmin key, so the values
                        ' below land there rather than at the root.
                        mRegMasterAdmin = New valviRel.Tools.Globals.Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", "valviRel GameTimeController\" & mUser("Name").ToString() & "\Applications\MasterAdmin")
                        mRegMasterAdmin.WriteRegKey("FileName", "MasterAdmin")
                        mRegMasterAdmin.WriteRegKey("FilePath", "MasterAdmin")
                        ' RunEvery and TimeNotice are written as strings, not numbers.
                        mRegMasterAdmin.WriteRegKey("RunEvery", "1")
                        mRegMasterAdmin.WriteRegKey("TimeNotice", "3")
                        mRegMasterAdmin.WriteRegKey("Msg", "This application will close in $MINUTESLEFT$; minutes.")
                        mRegMasterAdmin = Nothing

                        ' Each day key gets identical defaults. setDefaultSchedule builds its own
                        ' wrapper from this path, which is relative to Software\ValtaRen.
                        Call setDefaultSchedule("valviRel GameTimeController\" & mUser("Name").ToString() & "\Applications\MasterAdmin\Schedule\0")
                        Call setDefaultSchedule("valviRel GameTimeController\" & mUser("Name").ToString() & "\Applications\MasterAdmin\Schedule\1")
                        Call setDefaultSchedule("valviRel GameTimeController\" & mUser("Name").ToString() & "\Applications\MasterAdmin\Schedule\2")
                        Call setDefaultSchedule("valviRel GameTimeController\" & mUser("Name").ToString() & "\Applications\MasterAdmin\Schedule\3")
                        Call setDefaultSchedule("valviRel GameTimeController\" & mUser("Name").ToString() & "\Applications\MasterAdmin\Schedule\4")
                        Call setDefaultSchedule("valviRel GameTimeController\" & mUser("Name").ToString() & "\Applications\MasterAdmin\Schedule\5")
                        Call setDefaultSchedule("valviRel GameTimeController\" & mUser("Name").ToString() & "\Applications\MasterAdmin\Schedule\6")
                    End If
                End If
                mUser.Dispose()
            Next

            mCol.Dispose()
            mMoSearch.Dispose()
            mReg = Nothing
            mCol = Nothing
            mUser = Nothing
            mMoSearch = Nothing
            mQuery = Nothing
        Catch ex As Exception
            ' An exception here ends the loop, so users after the failing one get no keys. Errors
            ' inside setDefaultSchedule are caught there and do not stop the loop.
            Call LogMessage(ex, Me.GetType.ToString & ".setUserList", LogStyles.LogFile, "valviRel")
        Finally
            If Not IsNothing(mUser) Then mUser.Dispose()
            If Not IsNothing(mCol) Then mCol.Dispose()
            If Not IsNothing(mMoSearch) Then mMoSearch.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Marks one day key as allowed, with a window covering the whole day of install and a
    ''' TimeLimit of 120.
    ''' </summary>
    Public Sub setDefaultSchedule(ByVal RegistryPath As String)
        Dim reg As valviRel.Tools.Globals.Registry
        Dim mDate As Date

        Try
            reg = New valviRel.Tools.Globals.Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", RegistryPath)
            ' Keeps only the date part of the current time. Installing at 15:42 gives From
            ' 00:00:00 and To 23:59:59 of that same day.
            mDate = New Date(Year(Now), Month(Now), Day(Now), 0, 0, 0)
            reg.WriteRegKey("Allowed", True)
            reg.WriteRegKey("From", mDate)
            reg.WriteRegKey("To", mDate.AddHours(23).AddMinutes(59).AddSeconds(59))
            ' The D suffix makes 120 a Decimal, so it is stored from a Decimal rather than an
            ' Integer.
            reg.WriteRegKey("TimeLimit", 120D)

            reg = Nothing
            mDate = Nothing
        Catch ex As Exception
            Call LogMessage(ex, Me.GetType.ToString & ".setDefaultSchedule", LogStyles.LogFile, "valviRel")
        End Try
    End Sub

    ''' <summary>
    ''' Removes the Applications subtree, with everything under it, from the given key, and leaves
    ''' its other subkeys alone.
    ''' </summary>
    Public Sub removeRegApplications(ByVal RootKey As valviRel.Tools.Globals.Registry)
        Dim mVal As String
        Try
            For Each mVal In RootKey.GetSubKeyList()
                ' Both sides are lower-cased, so "APPLICATIONS" or "applications" also match.
                If mVal.ToLower = "Applications".ToLower Then
                    RootKey.DeleteSubKeyTree(mVal)
                End If
            Next

        Catch ex As Exception
            Call LogMessage(ex, Me.GetType.ToString & ".removeRegApplications", LogStyles.LogFile, "valviRel")
        End Try
    End Sub

End Class
