Imports valviRel.Tools.Globals
Imports valviRel.Tools.Globals.Registry
Imports System.ServiceProcess
Imports System.Reflection
Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.Management

''' <summary>
''' One weekday's play rules for a game; OpenFromRegistry fills Day, PlayFrom, PlayTo, TimeLimit and
''' NoLimit from a weekday subkey and never sets Allow or ExecptionList.
''' </summary>
Public Structure GameSchedulePerDay
    Dim Day As DayOfWeek
    Dim PlayFrom As Date
    Dim PlayTo As Date
    Dim TimeLimit As Double
    Dim NoLimit As Boolean
    Dim Allow As Boolean
    Dim ExecptionList As ArrayList
End Structure
''' <summary>
''' Windows service "GameTime": Timer1 drives the per-minute process scan once the registry has
''' loaded, while st_Timer keeps re-asserting the service's own registry entries.
''' </summary>
Public Class Service1
    Inherits System.ServiceProcess.ServiceBase
    ''' <summary>
    ''' Created disabled; OpenFromRegistry gives it a 60000 ms interval and enables it only after a
    ''' load that does not throw, and each tick calls getProcesses.
    ''' </summary>
    Friend WithEvents Timer1 As System.Timers.Timer
    ''' <summary>
    ''' Enabled from construction with a 36000 ms interval, so CheckStatus runs every 36 seconds.
    ''' </summary>
    Friend WithEvents st_Timer As System.Timers.Timer

#Region " Component Designer generated code "


    'UserService overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)

        ' Collects twice around the finalizer wait so that objects freed by finalization are also
        ' reclaimed.
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
        System.GC.Collect()

    End Sub

    ' The main entry point for the process
    <MTAThread()> _
    <System.Diagnostics.DebuggerNonUserCode()> _
    Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' As noted in the SERVICES.EXE overview at the top of this section, a single
        ' service can share the process with other services. In addition to instantiating
        ' new service objects here, you can append other services that are to share this
        ' EXE into this array to have them run in the same process. Note that services
        ' that share a process must be installed in the same process. See the comments
        ' under RegisterRunningServiceProcess in the installer project's Installer class
        ' for details. NOTE: ALL SUCH SERVICES WILL SHARE THE PERMISSIONS AND LOGON RIGHTS 
        ' OF THE FIRST SERVICE LISTED IN THE SERVICES.EXE INSTALLLER'S REGISTRY ENTRY.
        ' Changing this requires MANUAL editing of the registry after installation.
        ' THIS IS IMPORTANT, AND NOT MANAGED IN ANY WAY BY THE .NET FRAMEWORK SERVICE INSTALLER.

        ServicesToRun = New System.ServiceProcess.ServiceBase() {New Service1}

        ' Blocks until the service control manager ends the service.
        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
        

    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Timers.Timer
        Me.st_Timer = New System.Timers.Timer
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.st_Timer, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Timer1
        '
        Me.Timer1.Enabled = False
        '
        'st_Timer
        '
        Me.st_Timer.Enabled = True
        Me.st_Timer.Interval = 36000
        '
        'Service1
        '
        Me.CanHandlePowerEvent = True
        Me.CanPauseAndContinue = True
        Me.CanShutdown = True
        Me.CanStop = False
        Me.ServiceName = "GameTime"
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.st_Timer, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    ''' <summary>
    ''' Used only to test whether any process with the game's name exists; it is reset after each
    ''' game is checked.
    ''' </summary>
    Public tmpProcess() As Process
    ''' <summary>
    ''' Maps a user account name to that user's master Game, whose Games list holds the child games
    ''' being watched; OpenFromRegistry replaces it on every load.
    ''' </summary>
    Dim AllUserGames As Hashtable
    ''' <summary>
    ''' Working Game while the registry is read; after a load it still refers to the last
    ''' application built.
    ''' </summary>
    Public myApp As iGame
    Public myMasterApp As iGame
    ''' <summary>
    ''' Working schedule, cleared for each weekday subkey before its values are read.
    ''' </summary>
    Public myAppSchedule As GameSchedulePerDay
    Dim appValidation As valviRel.Tools.AppVal


    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
        System.GC.Collect()

    End Sub

    ''' <summary>
    ''' Corrects the service entries first, then loads configuration and starts the timers.
    ''' </summary>
    Protected Overrides Sub OnStart(ByVal args() As String)
        ' Add code here to start your service. This method should set things
        ' in motion so your service can do its work.
        CheckStatus()
        Restart()

    End Sub

    ''' <summary>
    ''' Stops only the scan; games already being tracked are not halted here.
    ''' </summary>
    Protected Overrides Sub OnStop()
        ' Add code here to perform any tear-down necessary to stop your service.
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Reloads the registry, so configuration changes made while paused take effect, but
    ''' AllUserGames is rebuilt and existing tracking state is dropped.
    ''' </summary>
    Protected Overrides Sub OnContinue()

        Restart()

    End Sub
    Protected Overrides Sub OnShutdown()

        CheckStatus()
        Timer1.Stop()

    End Sub
    Protected Overrides Sub OnPause()
        ' Only scanning stops; st_Timer keeps calling CheckStatus while paused.
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Errors are logged and swallowed, so the service keeps running with whatever timers are
    ''' already active.
    ''' </summary>
    Protected Sub Restart()

        Try
            ' The license result becomes allGames: True tracks every game, False keeps one game
            ' per user.
            OpenFromRegistry("valviRel GameTimeController", isValidLicense())
            st_Timer.Start()

        Catch ex As Exception
            Messages.LogMessage(ex, Me.GetType.ToString & ".Restart", Messages.LogStyles.Error, "valviRel")
        Finally

        End Try

    End Sub


    ''' <summary>
    ''' For each user's master, each child game is first checked cheaply by process name; an
    ''' untracked game is then looked up via WMI for a process owned by that user, attached and
    ''' initialized, and the master is initialized too if it is not already running. A tracked game
    ''' whose process has exited is detached and halted.
    ''' </summary>
    Public Sub getProcesses()
        Dim tmpgame As Game
        Dim tmpSearch As IDictionaryEnumerator
        Try
            tmpSearch = AllUserGames.GetEnumerator

            While tmpSearch.MoveNext
                ' Skips users whose master is Nothing, which happens when no application keyed
                ' "MasterAdmin" was loaded for them.
                If Not IsNothing(CType(tmpSearch.Value, Game)) Then

                    For Each tmpgame In CType(tmpSearch.Value, Game).Games

                        tmpProcess = System.Diagnostics.Process.GetProcessesByName(tmpgame.ProcessName, Environment.MachineName)
                        ' An attached game is checked even when no process of its name is left.
                        If tmpProcess.Length > 0 OrElse Not IsNothing(tmpgame.AttachedProcess) Then
                            ' Nothing means no process is attached yet.
                            If IsNothing(tmpgame.AttachedProcess) Then
                                ' AttachedProcess is a property passed ByRef, so VB copies the found
                                ' process back into it when the call returns.
                                If isProcessEqualUser(tmpSearch.Key.ToString, tmpgame.ProcessExec, tmpgame.AttachedProcess) Then

                                    ' Needed for the Process to raise its Exited event.
                                    tmpgame.AttachedProcess.EnableRaisingEvents = True
                                    tmpgame.Initialize()

                                    ' Initialize may leave AttachedProcess empty, in which case the
                                    ' master is not started.
                                    If Not IsNothing(tmpgame.AttachedProcess) Then
                                        If Not CType(tmpSearch.Value, Game).isRunning Then
                                            CType(tmpSearch.Value, Game).Initialize()
                                        End If
                                    End If

                                End If
                            Else

                                If tmpgame.AttachedProcess.HasExited Then
                                    ' Clearing AttachedProcess lets a later tick attach a fresh instance
                                    ' of the same game.
                                    tmpgame.AttachedProcess = Nothing
                                    tmpgame.Halte()

                                End If

                            End If
                        End If
                        tmpProcess = Nothing
                    Next

                End If
            End While
        Catch ex As Exception
            Messages.LogMessage(ex, Me.GetType.ToString & ".getProcesses", Messages.LogStyles.Error, "valviRel")
        End Try
    End Sub

    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread, so a scan that lasts longer than
    ''' the interval can overlap the next tick.
    ''' </summary>
    Private Sub Timer1_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed
        getProcesses()
    End Sub

    ''' <summary>
    ''' Reads every user subkey under the root path, builds one Game per application subkey from its
    ''' values (FilePath, Msg, TimeNotice, RunEvery) and per-weekday subkeys (Allowed, From, To,
    ''' TimeLimit), keys them by FileName, then attaches them to that user's "MasterAdmin" entry and
    ''' stores the master in AllUserGames. Any exception ends the whole load in the Catch.
    ''' </summary>
    Public Sub OpenFromRegistry(ByVal RegistryPath As String, ByVal allGames As Boolean)

        Dim CurrentUserReg, ApplicationRegistry As Registry
        Dim UserApplications As Hashtable
        Dim tmpvalue As IDictionaryEnumerator
        Dim timeValue, readTime As DateTime

        Try
            Dim appRegistry As New Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", RegistryPath)

            AllUserGames = New Hashtable
            ' Each subkey name under the root is taken as a user account name.
            For Each CurrentUser As String In appRegistry.GetSubKeyList

                UserApplications = New Hashtable

                ' The per-user path is built from a fixed root, not from the RegistryPath
                ' argument.
                RegistryPath = "valviRel GameTimeController\" & CurrentUser & "\Applications"

                CurrentUserReg = New Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", RegistryPath)

                For Each sApplication As String In CurrentUserReg.GetSubKeyList
                    ApplicationRegistry = New Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", RegistryPath & "\" & sApplication)

                    myApp = New Game
                    myApp.Name = sApplication
                    myApp.UserAccount = CurrentUser

                    ' Value names other than the four below are ignored.
                    For Each sKey As String In ApplicationRegistry.GetSubKeyValueList

                        Select Case sKey

                            Case "FilePath"
                                myApp.FileName = CType(ApplicationRegistry.ReadRegKey(sKey), String)

                            Case "Msg"
                                CType(myApp, Game).MessageAlert = CType(ApplicationRegistry.ReadRegKey(sKey), String)

                            Case "TimeNotice"

                                myApp.TimeNotice = CType(ApplicationRegistry.ReadRegKey(sKey), Integer)

                            Case "RunEvery"

                                CType(myApp, Game).TimerInterval = CType(ApplicationRegistry.ReadRegKey(sKey), Double)


                        End Select

                    Next

                    ' Subkey names below Schedule are day numbers: "1" becomes DayOfWeek.Monday and "0"
                    ' becomes Sunday.
                    For Each WeekDay As String In New Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", RegistryPath & "\" & sApplication & "\Schedule").GetSubKeyList

                        Dim scheduleReg As New Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", RegistryPath & "\" & sApplication & "\Schedule\" & WeekDay)

                        ' Resetting stops values from the previous weekday leaking into days that
                        ' lack them.
                        myAppSchedule = Nothing
                        myAppSchedule.Day = CInt(WeekDay)

                        For Each sKey As String In scheduleReg.GetSubKeyValueList

                            Select Case sKey

                                Case "Allowed"

                                    ' The "Allowed" value is stored in NoLimit.
                                    myAppSchedule.NoLimit = CType(scheduleReg.ReadRegKey(sKey), Boolean)

                                Case "From"

                                    ' Only the time of day is kept, rebased onto the load date: a
                                    ' stored 18:30:00 read on a given day gives that day at
                                    ' 18:30:00. A value that is not a date leaves timeValue at
                                    ' Nothing, which is Date.MinValue.
                                    If IsDate(scheduleReg.ReadRegKey(sKey)) Then
                                        readTime = CType(scheduleReg.ReadRegKey(sKey), Date)
                                        timeValue = New DateTime(Year(Now), Month(Now), Day(Now), Hour(readTime), Minute(readTime), Second(readTime))

                                    End If
                                    myAppSchedule.PlayFrom = timeValue
                                    readTime = Nothing
                                    timeValue = Nothing


                                Case "To"
                                    If IsDate(scheduleReg.ReadRegKey(sKey)) Then
                                        readTime = CType(scheduleReg.ReadRegKey(sKey), Date)
                                        timeValue = New DateTime(Year(Now), Month(Now), Day(Now), Hour(readTime), Minute(readTime), Second(readTime))
                                    End If
                                    myAppSchedule.PlayTo = timeValue
                                    readTime = Nothing
                                    timeValue = Nothing

                                Case "TimeLimit"

                                    myAppSchedule.TimeLimit = CType(scheduleReg.ReadRegKey(sKey), Double)

                            End Select

                        Next
                        ' Hashtable.Add throws on a duplicate key, so two subkeys that give the
                        ' same number, such as "1" and "01", end the load.
                        myApp.Schedules.Add(myAppSchedule.Day, myAppSchedule)

                    Next

                    ' The first application with a given FilePath wins; a missing FilePath leaves
                    ' the key Nothing, which Hashtable rejects by throwing.
                    If Not UserApplications.Contains(myApp.FileName) Then
                        UserApplications.Add(myApp.FileName, myApp)
                    End If

                Next

                ' The lookup is case-sensitive and returns Nothing when no entry has that exact
                ' key.
                myMasterApp = CType(UserApplications("MasterAdmin"), Game)

                tmpvalue = UserApplications.GetEnumerator
                While tmpvalue.MoveNext
                    ' Every entry except the master is attached; a user with no master gets none,
                    ' and getProcesses skips that user.
                    If tmpvalue.Key.ToLower <> "masteradmin" AndAlso Not IsNothing(myMasterApp) Then
                        CType(tmpvalue.Value, Game).Parent = myMasterApp
                        myMasterApp.Games.Add(tmpvalue.Value)

                        ' Unlicensed, only the first entry reached is attached; Hashtable
                        ' enumeration order is unspecified, so which game that is cannot be
                        ' predicted.
                        If Not allGames Then
                            Exit While
                        End If
                    End If
                End While

                UserApplications.Clear()
                If Not AllUserGames.ContainsKey(CurrentUser) Then
                    AllUserGames.Add(CurrentUser, myMasterApp)
                End If

            Next

            ' Reached only when the whole load succeeds; after a failed first load, no scanning
            ' runs.
            Timer1.Interval = 60000
            Timer1.Enabled = True
            Timer1.Start()

        Catch ex As Exception
            Messages.LogMessage(ex, Me.GetType.ToString & ".OpenFromRegistry", Messages.LogStyles.Error, "valviRel")
        End Try


    End Sub

    ''' <summary>
    ''' Passes the "License" value (defaulting to "demo") and the assembly's product name to AppVal.
    ''' Any exception, including a missing AssemblyProductAttribute that makes Product throw, yields
    ''' False and one-game mode.
    ''' </summary>
    Protected Function isValidLicense() As Boolean
        Dim Path As String = ""
        Dim RegVal As Registry
        Dim AssemblyProduct As AssemblyProductAttribute
        Try

            appValidation = New valviRel.Tools.AppVal
            RegVal = New Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", "valviRel GameTimeController")
            AssemblyProduct = Attribute.GetCustomAttribute(System.Reflection.Assembly.GetExecutingAssembly(), GetType(AssemblyProductAttribute))

            Return appValidation.isLicenseValid(RegVal.ReadRegKey("License", "demo"), AssemblyProduct.Product.ToString)

        Catch ex As Exception
            Messages.LogMessage(ex, Me.GetType.ToString & ".isValidLicense", Messages.LogStyles.Error, "valviRel")
            Return False
        Finally
            appValidation = Nothing
            RegVal = Nothing
            AssemblyProduct = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the service's Start value to 2, which Windows treats as automatic start, and its
    ''' Type value to 272 whenever they differ.
    ''' </summary>
    Protected Sub CheckStatus()
        Try
            Dim RegVal As New Registry(Microsoft.Win32.Registry.LocalMachine, "SYSTEM\CurrentControlSet", "Services", "GameTime")
            Dim ServRegValStart, ServRegValType As Object
            Dim Serv_Type As Integer = 272
            ServRegValStart = RegVal.ReadRegKey("Start", Nothing)
            ServRegValType = RegVal.ReadRegKey("Type", Nothing)

            ' A value that is missing is left missing; only existing values are rewritten.
            If Not IsNothing(ServRegValStart) Then
                If ServRegValStart <> 2 Then
                    RegVal.WriteRegKey("Start", 2)
                End If
            End If

            If Not IsNothing(ServRegValType) Then
                If ServRegValType <> Serv_Type Then
                    RegVal.WriteRegKey("Type", Serv_Type)
                End If
            End If

            RegVal = Nothing
            ServRegValStart = Nothing

        Catch ex As Exception
            Messages.LogMessage(ex, Me.GetType.ToString & ".CheckStatus", Messages.LogStyles.Error, "valviRel")
        End Try

    End Sub

    ''' <summary>
    ''' Lists every process through WMI, asks each one for its owner, and returns the first whose
    ''' executable name matches case-insensitively and whose owner's user name equals UserAccount; the
    ''' owner's domain is not compared. It returns False when there is no match or on any error.
    ''' </summary>
    Public Function isProcessEqualUser(ByVal UserAccount As String, ByVal ProcessName As String, ByRef ReturnProcess As Process) As Boolean
        Dim query As ManagementObjectSearcher
        Dim queryCol As ManagementObjectCollection
        Dim proc As ManagementObject
        Try

            query = New ManagementObjectSearcher("Select * from Win32_process")
            queryCol = query.Get

            For Each proc In queryCol
                Dim OutParams(2) As String
                ' GetOwner fills the array with the user name at index 0 and the domain at index
                ' 1.
                proc.InvokeMethod("GetOwner", OutParams)
                ' Win32_Process Name includes the extension, for example "game.exe", so it is
                ' compared against the full executable name.
                If proc.Item("Name").tolower = ProcessName.ToLower Then
                    If OutParams(0) = UserAccount Then
                        ' If the process has exited since the query, GetProcessById throws; the
                        ' Catch then returns False, and the next tick tries again.
                        ReturnProcess = System.Diagnostics.Process.GetProcessById(proc.Item("ProcessId"), System.Environment.MachineName)

                        Return True
                    End If
                End If

                proc.Dispose()
            Next

            Return False
        Catch ex As Exception
            Messages.LogMessage(ex, Me.GetType.ToString & ".isProcessEqualUser", Messages.LogStyles.Error, "valviRel")
            Return False
        Finally
            If Not IsNothing(proc) Then proc.Dispose()
            If Not IsNothing(queryCol) Then queryCol.Dispose()
            If Not IsNothing(query) Then query.Dispose()
            queryCol = Nothing
            query = Nothing
            proc = Nothing
        End Try

    End Function

    Private Sub st_Timer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles st_Timer.Elapsed
        CheckStatus()
    End Sub
End Class
