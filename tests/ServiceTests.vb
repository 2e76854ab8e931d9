' Tests that drive the service, its games and the installer through thin subclasses, which expose
' protected and private members, against the real LocalMachine registry and against copies of
' sleep started under game names. Each test gets a fresh ServiceTests instance. Its constructor
' wipes the product key and reseeds the accounts, and Dispose kills whatever processes the test
' started. Scanned builds state the way the service does: it writes a program with WriteProgram,
' calls OpenFromRegistry and then getProcesses. Attached skips the service and builds a game and
' its master parent by hand.
Imports System.IO
Imports valviRel.BeGameSmart.Service

''' <summary>The service with its start, pause, continue and shutdown as the host calls them.</summary>
Friend Class TestService
    Inherits Service1

    Public Sub Start()
        ' OnStart receives Nothing as its argument array; the service under test reads no start
        ' arguments here.
        OnStart(Nothing)
    End Sub

    Public Sub Pause()
        OnPause()
    End Sub

    Public Sub ContinueService()
        OnContinue()
    End Sub

    Public Sub Shutdown()
        OnShutdown()
    End Sub

    Public Sub CheckServiceEntry()
        CheckStatus()
    End Sub

    ''' <summary>Each account's master game, as OpenFromRegistry loaded them.</summary>
    Public Function Masters() As Hashtable
        ' AllUserGames is private to Service1, so it is read by reflection. The table is keyed by
        ' account name, so a missing account yields Nothing.
        Return CType(GetType(Service1).GetField("AllUserGames", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Me), Hashtable)
    End Function
End Class

Friend Class TestGame
    Inherits Game

    ''' <summary>
    ''' Exposes PlayUntil both ways so tests can move a game's end time into the warning window or
    ''' past it.
    ''' </summary>
    Public Property Until As Date
        Get
            Return PlayUntil
        End Get
        Set(ByVal value As Date)
            PlayUntil = value
        End Set
    End Property

    Public ReadOnly Property MinutesPlayed As Double
        Get
            Return TimeAllreadySpent
        End Get
    End Property
End Class

Friend Class TestInstaller
    Inherits ProjectInstaller

    Public Sub SeedAccounts()
        setUserList()
    End Sub

    Public Sub MakeInteractive()
        set2Interactive()
    End Sub
End Class

Public Class ServiceTests
    Implements IDisposable

    ''' <summary>
    ''' Points at the GameTime entry under Services, whose Start and Type values the tests set and
    ''' check.
    ''' </summary>
    Private ReadOnly serviceEntry As New valviRel.Tools.Globals.Registry(Microsoft.Win32.Registry.LocalMachine, "SYSTEM\CurrentControlSet", "Services", "GameTime")
    Private ReadOnly games As New List(Of Process)

    Public Sub New()
        ' The wipe must come before seeding, or accounts and programs from earlier tests would
        ' still be loaded.
        ResetProduct()
        Call New TestInstaller().SeedAccounts()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each game As Process In games
            ' Only processes still running are killed, so games a test already ended are skipped.
            If Not game.HasExited Then game.Kill()
        Next
    End Sub

    Private Function Start(ByVal fileName As String) As Process
        Dim game As Process = StartGame(fileName)
        ' Recording the process here lets Dispose kill it even when the test fails first.
        games.Add(game)
        Return game
    End Function

    Private Function Master(ByVal service As TestService) As Game
        Return CType(service.Masters()(Account), Game)
    End Function

    ''' <summary>The running game saved as the client saves it, loaded and scanned once by the service.</summary>
    Private Function Scanned(ByVal game As Process, ByVal name As String, ByVal allowedToday As Boolean) As TestService
        ' WriteProgram marks only today's schedule as disallowed when allowedToday is False, and
        ' every day gets a 60-minute limit.
        WriteProgram(Account, name, game.StartInfo.FileName, allowedToday, 60)
        Dim service As New TestService
        service.OpenFromRegistry(ProductKey, False)
        service.getProcesses()
        Return service
    End Function

    ''' <summary>A game and its master set up as OpenFromRegistry and getProcesses set them up.</summary>
    Private Function Attached(ByVal game As Process, ByVal name As String) As TestGame
        ' TimeNotice 10 gives a warning window of ten minutes before PlayUntil.
        Dim played As New TestGame With {.Name = name, .FileName = game.StartInfo.FileName, .UserAccount = Account, .TimeNotice = 10, .MessageAlert = "$APPLICATION$ closes in $MINUTESLEFT$ minutes"}
        ' Today is allowed from 00:00 to 23:59 with a 120-minute allowance.
        played.Add(Now.DayOfWeek, Today, Today.AddHours(23).AddMinutes(59), 120, True)
        ' The parent is named MasterAdmin and lists this game among its Games, which mirrors the
        ' tree OpenFromRegistry builds.
        played.Parent = New TestGame With {.Name = "MasterAdmin", .FileName = "MasterAdmin", .UserAccount = Account}
        played.Parent.Games.Add(played)
        ' Reopening by id gives a Process object of this game's own, and EnableRaisingEvents lets
        ' its Exited event fire.
        played.AttachedProcess = Process.GetProcessById(game.Id)
        played.AttachedProcess.EnableRaisingEvents = True
        ' Initialize runs last, after the process and parent are in place.
        played.Initialize()
        Return played
    End Function

    <Fact>
    Public Sub InstallerSeedsEveryAccountsMasterAndMakesTheServiceInteractive()
        Dim master As String = ProductKey & "\" & Account & "\Applications\MasterAdmin"
        ' The installer seeded MasterAdmin for this account with TimeNotice 3 and 120 allowed
        ' minutes on each of the seven days.
        Assert.Equal("MasterAdmin", Reg(master).ReadRegKey("FilePath"))
        Assert.Equal("3", Reg(master).ReadRegKey("TimeNotice"))
        For day As Integer = 0 To 6
            Assert.Equal("True", Reg(master & "\Schedule\" & day).ReadRegKey("Allowed").ToString)
            Assert.Equal("120", Reg(master & "\Schedule\" & day).ReadRegKey("TimeLimit").ToString)
        Next

        ' Type is set to 16 first, so the 272 read afterwards can only come from MakeInteractive.
        serviceEntry.WriteRegKey("Type", 16)
        Call New TestInstaller().MakeInteractive()
        Assert.Equal(272, serviceEntry.ReadRegKey("Type"))
    End Sub

    <Fact>
    Public Sub OpenFromRegistryLoadsWhatTheClientSavesOneProgramUnlicensed()
        WriteProgram(Account, "gamea", "/games/gamea.exe", True, 60)
        WriteProgram(Account, "gameb", "/games/gameb.exe", True, 60)
        ' An account with a program but no MasterAdmin entry is left out, and the others still load.
        WriteProgram("nomaster", "gamea", "/games/gamea.exe", True, 60)
        Dim service As New TestService
        service.OpenFromRegistry(ProductKey, False)
        ' Two programs were written, yet loading with False gives exactly one.
        Dim loaded As Game = Assert.Single(Master(service).Games.Cast(Of Game))
        Assert.Equal(7, loaded.Schedules.Count)
        With CType(loaded.Schedules(Now.DayOfWeek), GameSchedulePerDay)
            Assert.True(.NoLimit)
            Assert.Equal(60.0, .TimeLimit)
            Assert.Equal(Today, .PlayFrom)
            ' PlayTo is 23:59:59, the To value WriteProgram stored.
            Assert.Equal(Today.AddHours(23).AddMinutes(59).AddSeconds(59), .PlayTo)
        End With
        Assert.Equal("$APPLICATION$ closes in $MINUTESLEFT$ minutes", loaded.MessageAlert)
        Assert.True(service.Timer1.Enabled)
        Assert.Null(service.Masters()("nomaster"))

        service.OpenFromRegistry(ProductKey, True)
        ' The count is 2, not 3, so reopening replaces the earlier game list rather than adding to
        ' it.
        Assert.Equal(2, Master(service).Games.Count)
    End Sub

    <Fact>
    Public Sub CheckStatusRewritesAWrongStartAndTypeAndLeavesMissingOnesMissing()
        Dim service As New TestService
        ' These values differ from the ones CheckStatus writes, so the assertions show a rewrite.
        serviceEntry.WriteRegKey("Start", 3)
        serviceEntry.WriteRegKey("Type", 16)
        service.CheckServiceEntry()
        Assert.Equal(2, serviceEntry.ReadRegKey("Start"))
        Assert.Equal(272, serviceEntry.ReadRegKey("Type"))

        Dim services As New valviRel.Tools.Globals.Registry(Microsoft.Win32.Registry.LocalMachine, "SYSTEM", "CurrentControlSet", "Services")
        ' With the service key gone, CheckStatus must not create Start or Type again.
        services.DeleteSubKeyTree("GameTime")
        service.CheckServiceEntry()
        Assert.Null(serviceEntry.ReadRegKey("Start"))
        Assert.Null(serviceEntry.ReadRegKey("Type"))
    End Sub

    <Fact>
    Public Sub ScanAttachesTheAccountsRunningGame()
        Dim game As Process = Start("gamea.exe")
        Dim service As TestService = Scanned(game, "gamea", True)
        Dim attached As Game = Master(service).Games.Cast(Of Game).Single
        Assert.Equal(game.Id, attached.AttachedProcess.Id)
        Assert.True(attached.isRunning)
        Assert.True(Master(service).isRunning)
        Assert.False(game.HasExited)

        Dim other As Process = Nothing
        ' An account that owns no process never matches, whatever the file name.
        Assert.False(service.isProcessEqualUser("no-such-account", "gamea.exe", other))

        ' Ended with no other copy running: the next scan halts it, also without its Exited event.
        attached.AttachedProcess = Process.GetProcessById(game.Id)
        game.Kill()
        ' Waiting for the exit makes sure the process is gone before the scan looks for it.
        game.WaitForExit()
        service.getProcesses()
        Assert.Null(attached.AttachedProcess)
    End Sub

    <Fact>
    Public Sub ScanStopsAGameThatIsNotAllowedToday()
        Dim game As Process = Start("gameb.exe")
        Scanned(game, "gameb", False)
        ' The game is disallowed today, so the single scan must end it within five seconds.
        Assert.True(game.WaitForExit(5000))
    End Sub

    <Fact>
    Public Sub WarningIsDrawnBeforeTheEndAndTheGameStoppedAtIt()
        Dim game As Process = Start("gamec.exe")
        Dim played As TestGame = Attached(game, "gamec")
        ' Three minutes left falls inside the ten-minute TimeNotice set in Attached.
        played.Until = Now.AddMinutes(3)
        played.TimeSpend = 1
        ' ImageMagick's import prints the screen pixel at 10,10 as text; the warning is expected
        ' to make it pure red.
        Dim pixel As New ProcessStartInfo("import", "-window root -crop 1x1+10+10 -depth 8 txt:-") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using screen As Process = Process.Start(pixel)
            Assert.Contains("#FF0000", screen.StandardOutput.ReadToEnd())
        End Using
        Assert.False(game.HasExited)

        ' An end time already past must make the game stop.
        played.Until = Now.AddMinutes(-1)
        played.TimeSpend = 2
        Assert.True(game.WaitForExit(5000))
    End Sub

    <Fact>
    Public Sub MinutesOfAnEndedGameAreStoredAndCountOnTheSameDay()
        Dim game As Process = Start("gamed.exe")
        Dim played As TestGame = Attached(game, "gamed")
        played.TimeSpend = 5
        game.Kill()
        Dim masterKey As valviRel.Tools.Globals.Registry = Reg(ProductKey & "\" & Account & "\Applications\MasterAdmin")
        ' Polls up to 50 times at 100 ms, about five seconds, for the value written when the game
        ' exits.
        For wait As Integer = 1 To 50
            If masterKey.ReadRegKey("gamed") IsNot Nothing Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' The stored value is "date|minutes", here today's date and 5.
        Dim stamp As String() = CStr(masterKey.ReadRegKey("gamed")).Split("|"c)
        Assert.Equal(Today, CDate(stamp(0)).Date)
        Assert.Equal("5", stamp(1))
        Assert.Null(played.AttachedProcess)

        Dim again As TestGame = Attached(Start("gamed.exe"), "gamed")
        Assert.Equal(5.0, again.MinutesPlayed)
        ' 120 allowed minus the 5 already played leaves 115 minutes, so Until lands near Now plus
        ' 115; the range allows for timing.
        Assert.InRange(again.Until, Now.AddMinutes(114), Now.AddMinutes(116))
    End Sub

    <Fact>
    Public Sub PauseStopsTheScanContinueReloadsShutdownStops()
        ' Start is set to 3 first, so reading 2 afterwards shows OnStart rewrote it.
        serviceEntry.WriteRegKey("Start", 3)
        Dim service As New TestService
        service.Start()
        Assert.Equal(2, serviceEntry.ReadRegKey("Start"))
        Assert.True(service.Timer1.Enabled)
        service.Pause()
        Assert.False(service.Timer1.Enabled)

        ' The program is written while paused, so finding it after ContinueService shows that
        ' Continue reloads the registry.
        WriteProgram(Account, "gamee", "/games/gamee.exe", True, 60)
        service.ContinueService()
        Assert.True(service.Timer1.Enabled)
        Assert.Equal("gamee", Master(service).Games.Cast(Of Game).Single.Name)

        service.Shutdown()
        Assert.False(service.Timer1.Enabled)
    End Sub

End Class
