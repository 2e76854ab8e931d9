Imports System
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic.Information
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Runtime.InteropServices
Imports System.Diagnostics
Imports System.Drawing
Imports System.Management
Imports System.Timers
Imports Microsoft.Win32.Registry

''' <summary>
''' Each Game either wraps one running executable or, when FileName is "masteradmin", acts as a
''' master that holds child Games in Games and is their Parent. A timer tick sets TimeSpend,
''' whose setter calls isTimeUp, which can draw the warning or lead to KillProcess. Halte then
''' folds the minutes into TimeAllreadySpent and writes them to the registry.
''' </summary>
Public Class Game
    Implements iGame

    ''' <summary>
    ''' Child games of a master. KillProcess walks this list on the master, and Halte reads the
    ''' Parent's copy to decide whether any sibling timer is still running.
    ''' </summary>
    Protected _Games As ArrayList
    Protected _Name As String = ""
    Protected _FileName As String = ""
    ''' <summary>
    ''' WithEvents wires the Exited and Disposed handlers below to whatever Process is assigned.
    ''' Exited is raised only if EnableRaisingEvents is set on that Process.
    ''' </summary>
    Protected WithEvents _AttachedProcess As Process
    Protected _Schedules As Hashtable
    ''' <summary>
    ''' Held in minutes. The TimerInterval getter turns it into milliseconds, so the default 1
    ''' becomes 60000.
    ''' </summary>
    Protected _TimerInterval As Double = 1
    ''' <summary>
    ''' Minutes before PlayUntil during which isTimeUp draws the on-screen warning instead of
    ''' returning False silently.
    ''' </summary>
    Protected _TimeNotice As Integer = 5
    ''' <summary>
    ''' Whole minutes counted since StartTime in the current run. Halte adds it to
    ''' _TimeAllreadySpent and resets it to 0.
    ''' </summary>
    Protected _TimeSpend As Double = 0
    ''' <summary>
    ''' Minutes already played earlier today. setTimeLimit restores it from the registry stamp,
    ''' and it is subtracted from today's TimeLimit.
    ''' </summary>
    Protected _TimeAllreadySpent As Double = 0
    ''' <summary>
    ''' This six-hour default stays in force when there is no schedule for today or when
    ''' setTimeLimit fails and logs instead.
    ''' </summary>
    Protected _PlayUntil As Date = DateAdd(DateInterval.Hour, 6, Now)
    Protected _MessageAlert As String = ""

    Protected _StartTime As Date = Now

    Protected _Parent As Game

    Protected _UserAccount As String


    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread, so TimeSpend, isTimeUp,
    ''' drawTxt and KillProcess all run there.
    ''' </summary>
    Protected WithEvents thisTimer As New Timers.Timer
    ''' <summary>
    ''' Assigned only in Initialize. Every game writes its value under the same MasterAdmin key,
    ''' using its own Name as the value name.
    ''' </summary>
    Dim masterAdminReg As valviRel.Tools.Globals.Registry


#Region "Properties"
    Public Property FileName() As String Implements iGame.FileName
        Get
            Return _FileName
        End Get
        Set(ByVal Value As String)
            _FileName = Value
        End Set
    End Property

    Public Property UserAccount() As String Implements iGame.UserAccount
        Get
            Return _UserAccount
        End Get
        Set(ByVal Value As String)
            _UserAccount = Value
        End Set
    End Property

    Public Property Games() As ArrayList Implements iGame.Games
        Get
            Return _Games
        End Get
        Set(ByVal Value As ArrayList)
            _Games = Value
        End Set
    End Property

    Public ReadOnly Property isMaster() As Boolean Implements iGame.isMaster
        Get
            Return FileName.ToLower = "masteradmin"
        End Get
    End Property

    Public ReadOnly Property isRunning() As Boolean Implements iGame.isRunning
        Get
            ' Reflects whether this game's timer is counting, not whether the process is still
            ' alive.
            Return thisTimer.Enabled
        End Get
    End Property

    Public Property MessageAlert() As String
        Get
            Return _MessageAlert
        End Get
        Set(ByVal Value As String)
            _MessageAlert = Value
        End Set
    End Property

    Public Property Name() As String Implements iGame.Name
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property

    Public Property Parent() As Game Implements iGame.Parent
        Get
            Return _Parent
        End Get
        Set(ByVal Value As Game)
            _Parent = Value
        End Set
    End Property

    Protected Property PlayUntil() As Date
        Get
            Return _PlayUntil
        End Get
        Set(ByVal Value As Date)
            _PlayUntil = Value
        End Set
    End Property

    Public Property AttachedProcess() As Process Implements iGame.AttachedProcess
        Get
            Return _AttachedProcess
        End Get
        Set(ByVal Value As Process)
            _AttachedProcess = Value
        End Set
    End Property

    ''' <summary>
    ''' Strips the extension from the file name, e.g. "C:\Games\chess.exe" becomes "chess". A
    ''' path that FileInfo rejects yields an empty string.
    ''' </summary>
    Public ReadOnly Property ProcessName() As String Implements iGame.ProcessName
        Get
            If FileName.ToLower = "MasterAdmin".ToLower Then
                Return String.Empty
            End If
            Dim tmpFile As IO.FileInfo
            Try
                tmpFile = New IO.FileInfo(FileName)
                Return tmpFile.Name.Substring(0, tmpFile.Name.Length - tmpFile.Extension.Length)
            Catch ex As Exception
                Return String.Empty
            Finally
                tmpFile = Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Same parsing as ProcessName but keeps the extension, e.g. "chess.exe". The master has no
    ''' executable, so it returns empty.
    ''' </summary>
    Public ReadOnly Property ProcessExec() As String Implements iGame.ProcessExec
        Get
            If FileName.ToLower = "MasterAdmin".ToLower Then
                Return String.Empty
            End If
            Dim tmpFile As IO.FileInfo
            Try
                tmpFile = New IO.FileInfo(FileName)
                Return tmpFile.Name
            Catch ex As Exception
                Return String.Empty
            Finally
                tmpFile = Nothing
            End Try
        End Get
    End Property

    Public Property Schedules() As Hashtable Implements iGame.Schedules
        Get
            Return _Schedules
        End Get
        Set(ByVal Value As Hashtable)
            _Schedules = Value

        End Set
    End Property

    Public Property StartTime() As Date
        Get
            Return _StartTime
        End Get
        Set(ByVal Value As Date)
            _StartTime = Value
        End Set
    End Property

    Public Property TimeNotice() As Integer Implements iGame.TimeNotice
        Get
            Return _TimeNotice
        End Get
        Set(ByVal Value As Integer)
            _TimeNotice = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter only acts when the minute count changes. Because of this, the time check, and
    ''' with it the warning, runs at most once per new minute value rather than on every tick.
    ''' </summary>
    Public Property TimeSpend() As Double
        Get
            Return _TimeSpend
        End Get
        Set(ByVal Value As Double)
            If _TimeSpend <> Value Then
                _TimeSpend = Value
                If isTimeUp() Then
                    KillProcess()
                End If
            End If
        End Set
    End Property

    Protected Property TimeAllreadySpent() As Double
        Get
            Return _TimeAllreadySpent
        End Get
        Set(ByVal Value As Double)
            _TimeAllreadySpent = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns milliseconds, but the setter takes minutes and updates the running
    ''' timer straight away.
    ''' </summary>
    Public Property TimerInterval() As Double
        Get
            Return _TimerInterval * 60000
        End Get
        Set(ByVal Value As Double)
            _TimerInterval = Value
            thisTimer.Interval = _TimerInterval * 60000
        End Set
    End Property

    ''' <summary>
    ''' Format is "&lt;current date/time&gt;|&lt;minutes&gt;". setTimeLimit splits it on "|" and
    ''' reads it back with CDate, so writing and reading both rely on the current culture's date
    ''' format.
    ''' </summary>
    Public ReadOnly Property TimeStamp() As String Implements iGame.TimeStamp
        Get
            Return CStr(Now) & "|" & TimeAllreadySpent.ToString
        End Get
    End Property
#End Region


    ''' <summary>
    ''' Leaves masterAdminReg unset and does not call Initialize. Before Halte or setTimeLimit can use
    ''' the registry, Initialize must be called.
    ''' </summary>
    Public Sub New()

        thisTimer.Enabled = False
        thisTimer.Stop()

        ' The getter yields 60000 ms from the default of 1 minute.
        thisTimer.Interval = TimerInterval
        _Games = New ArrayList
        _Schedules = New Hashtable
    End Sub


    ''' <summary>
    ''' dTimerInterval is in minutes. iTimeSpend seeds TimeAllreadySpent, and a value of 0 makes
    ''' setTimeLimit restore today's minutes from the registry.
    ''' </summary>
    Public Sub New(ByVal sName As String, _
                    ByVal sFileName As String, _
                    ByVal pAttachedProcess As Process, _
                    ByVal hSchedules As Hashtable, _
                    ByVal iTimeNotice As Integer, _
                    ByVal iTimeSpend As Double, _
                    ByVal dTimerInterval As Double, _
                    ByVal sMessageAlert As String, _
                    ByVal sUserAccount As String)

        _Games = New ArrayList

        FileName = sFileName

        MessageAlert = sMessageAlert

        Name = sName

        AttachedProcess = pAttachedProcess

        Schedules = hSchedules

        TimeNotice = iTimeNotice

        TimeAllreadySpent = iTimeSpend

        TimerInterval = dTimerInterval

        thisTimer.Interval = TimerInterval

        thisTimer.Enabled = False
        thisTimer.Stop()

        ' UserAccount must be set before Initialize, because the registry path built there
        ' includes it.
        UserAccount = sUserAccount

        Initialize()

    End Sub

    ''' <summary>
    ''' Creates the registry helper, computes PlayUntil, kills the process if play is not
    ''' allowed now, and then starts the timer. After a kill, AttachedProcess is Nothing, so Start
    ''' only starts a master.
    ''' </summary>
    Public Sub Initialize() Implements iGame.Initialize
        masterAdminReg = New valviRel.Tools.Globals.Registry(LocalMachine, "Software", "ValtaRen", "valviRel GameTimeController\" & UserAccount & "\Applications\MasterAdmin")
        setTimeLimit()

        If Not isAllowed() Then
            KillProcess()
        End If
        Start()
    End Sub

    ''' <summary>
    ''' Computes PlayUntil from today's schedule entry, which is keyed by DayOfWeek. When no
    ''' entry exists, PlayUntil is left unchanged.
    ''' </summary>
    Protected Sub setTimeLimit()
        Dim thisStamp() As String
        Try
            If Schedules.ContainsKey(Now.DayOfWeek) Then

                ' A 0 here means "not yet restored". The default "now|0" makes a missing
                ' registry value count as 0 minutes played today.
                If TimeAllreadySpent = 0 Then
                    Dim tmpStr As String = masterAdminReg.ReadRegKey(Name, CStr(Now) & "|0").ToString
                    thisStamp = tmpStr.Split("|"c)

                    If thisStamp.Length > 0 Then
                        ' A stamp from an earlier day resets the count. A stamp without "|"
                        ' fails on thisStamp(1), and the error is caught and logged below.
                        If DateDiff(DateInterval.Day, CDate(thisStamp(0)), Now) = 0 Then
                            TimeAllreadySpent = CDbl(thisStamp(1))
                        Else
                            TimeAllreadySpent = 0
                        End If
                    End If

                End If

                With CType(Schedules.Item(Now.DayOfWeek), GameSchedulePerDay)
                    ' Worked example: TimeLimit 60 and 20 minutes already spent give PlayUntil
                    ' = now + 60 − 20 = now + 40 minutes.
                    PlayUntil = DateAdd(DateInterval.Minute, .TimeLimit, Now)

                    PlayUntil = DateAdd(DateInterval.Minute, -TimeAllreadySpent, PlayUntil)

                    ' If PlayTo falls at or before the computed PlayUntil, the end of today's
                    ' play window wins.
                    If DateDiff(DateInterval.Minute, PlayUntil, .PlayTo) <= 0 Then
                        PlayUntil = .PlayTo
                    End If

                    ' When NoLimit is False, PlayUntil is put one second ahead, so the next
                    ' isTimeUp check returns True.
                    If Not .NoLimit Then
                        PlayUntil = DateAdd(DateInterval.Second, 1, Now)
                    End If

                    ' NoLimit with a TimeLimit of 0 pushes PlayUntil a year ahead, which in
                    ' practice removes any cut-off.
                    If .NoLimit AndAlso .TimeLimit = 0 Then
                        PlayUntil = DateAdd(DateInterval.Year, 1, Now)
                    End If
                End With

            End If
        Catch ex As Exception
            valviRel.Tools.Globals.Messages.LogMessage(ex, Me.GetType.ToString() & ".SetTimeLimit")
        End Try
    End Sub

    ''' <summary>
    ''' Only one schedule per day is kept. A second entry for a day already present is ignored,
    ''' so the first one added stays.
    ''' </summary>
    Public Sub Add(ByVal thisSchedule As GameSchedulePerDay) Implements iGame.Add
        If Not Schedules.ContainsKey(thisSchedule.Day) Then
            Schedules.Add(thisSchedule.Day, thisSchedule)
        End If
    End Sub

    Public Sub Add(ByVal dDay As System.DayOfWeek, ByVal dPlayFrom As Date, ByVal dPlayTo As Date, ByVal dTimeLimit As Double, ByVal bNoLimit As Boolean) Implements iGame.Add
        Dim thisSchedule As New GameSchedulePerDay
        Try
            thisSchedule.Day = dDay
            thisSchedule.NoLimit = bNoLimit
            thisSchedule.PlayFrom = dPlayFrom
            thisSchedule.PlayTo = dPlayTo
            thisSchedule.TimeLimit = dTimeLimit

            If Not Schedules.ContainsKey(thisSchedule.Day) Then
                Schedules.Add(thisSchedule.Day, thisSchedule)
            End If
        Catch ex As Exception
            valviRel.Tools.Globals.Messages.LogMessage(ex, Me.GetType.ToString() & ".Add")
        Finally
            thisSchedule = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' On a normal game, kills its process and calls Halte to record the time. An empty
    ''' FileName or a missing process does nothing. On the master, delegates to every child
    ''' instead, and the master's own timer is stopped through the children's Halte calls.
    ''' </summary>
    Public Sub KillProcess()
        Try
            If Not isMaster Then
                If Not Trim(FileName) = "" Then
                    If Not IsNothing(AttachedProcess) Then
                        AttachedProcess.Kill()
                        AttachedProcess = Nothing
                        Halte()
                    End If
                    Exit Sub
                End If

            Else

                Dim tmpGame As Game
                For Each tmpGame In Games
                    If Not IsNothing(tmpGame) Then
                        tmpGame.KillProcess()
                    End If
                Next

            End If

        Catch ex As Exception
            valviRel.Tools.Globals.Messages.LogMessage(ex, Me.GetType.ToString() & ".KillProcess")
        End Try
    End Sub


    ''' <summary>
    ''' Counts whole minutes since StartTime, e.g. 10:00:00 to 10:02:30 gives 2. Assigning it
    ''' runs the TimeSpend setter's checks.
    ''' </summary>
    Private Sub thisTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles thisTimer.Elapsed
        TimeSpend = DateDiff(DateInterval.Minute, StartTime, Now)
    End Sub

    ''' <summary>
    ''' True only when today has a schedule, now lies strictly between PlayFrom and PlayTo (full
    ''' date-time comparison), NoLimit is True and time is not up. Calling isTimeUp here can
    ''' draw the warning as a side effect.
    ''' </summary>
    Public Function isAllowed() As Boolean
        If Schedules.ContainsKey(Now.DayOfWeek) Then
            With CType(Schedules.Item(Now.DayOfWeek), GameSchedulePerDay)
                Return .Day = Now.DayOfWeek AndAlso (.PlayFrom < Now) AndAlso (.PlayTo > Now) AndAlso .NoLimit AndAlso Not isTimeUp()
            End With
        End If
        Return False
    End Function

    ''' <summary>
    ''' Resetting StartTime makes TimeSpend count only this run. Earlier runs are already in
    ''' TimeAllreadySpent.
    ''' </summary>
    Public Sub Start() Implements iGame.Start
        If Not IsNothing(AttachedProcess) OrElse isMaster Then
            _StartTime = Now
            thisTimer.Enabled = True
            thisTimer.Start()
        End If

    End Sub

    ''' <summary>
    ''' Stops this game and persists its total. It then stops and persists the Parent as well,
    ''' but only when no sibling's timer is still running, so the master keeps counting while
    ''' any game plays. A missing Parent raises an error that is caught and logged after this
    ''' game's own stamp is written.
    ''' </summary>
    Public Sub Halte() Implements iGame.Halte
        Try
            TimeAllreadySpent += _TimeSpend
            _TimeSpend = 0
            thisTimer.Enabled = False
            thisTimer.Stop()

            masterAdminReg.WriteRegKey(Name, TimeStamp)

            Dim tmpRunning As Boolean = False

            For Each tmpGame As Game In Parent.Games
                ' Once one running sibling is found, the flag stays True for the rest of the
                ' loop.
                If Not tmpRunning Then
                    tmpRunning = tmpGame.isRunning
                End If
            Next

            If Not tmpRunning Then

                Parent.TimeAllreadySpent += Parent._TimeSpend
                Parent._TimeSpend = 0
                Parent.thisTimer.Enabled = False
                Parent.thisTimer.Stop()

                masterAdminReg.WriteRegKey(Parent.Name, Parent.TimeStamp)
            End If

        Catch ex As Exception
            valviRel.Tools.Globals.Messages.LogMessage(ex, Me.GetType.ToString() & ".Halte")
        End Try
    End Sub


    ''' <summary>
    ''' Returns False while more than TimeNotice minutes remain. With 1 to TimeNotice minutes
    ''' left it draws the warning and returns False. At 0 or fewer it returns True. Example:
    ''' TimeNotice 5 and 3 minutes left means a warning is shown.
    ''' </summary>
    Protected Function isTimeUp() As Boolean

        'TimeDiff berekenen
        Dim tmpDiff As Long = DateDiff(DateInterval.Minute, Now, PlayUntil)

        'Nog ruim marge
        If tmpDiff > TimeNotice Then
            Return False
        End If

        'message afbeelden 
        If tmpDiff > 0 Then
            drawTxt(AttachedProcess)

            Return False
        End If


        'kill process
        If tmpDiff <= 0 Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Both handlers clear AttachedProcess first, so that KillProcess and Start no longer see a
    ''' process, and then record the time with Halte.
    ''' </summary>
    Private Sub _AttachedProcess_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _AttachedProcess.Disposed
        AttachedProcess = Nothing
        Halte()
    End Sub

    Private Sub _AttachedProcess_Exited(ByVal sender As Object, ByVal e As System.EventArgs) Handles _AttachedProcess.Exited
        AttachedProcess = Nothing
        Halte()
    End Sub

    ''' <summary>
    ''' Draws straight onto the screen through the device context for the whole display: it
    ''' fills the primary screen's working area with red and centres the alert text in gold.
    ''' </summary>
    Public Sub drawTxt(ByVal process As System.Diagnostics.Process)
        Dim format As StringFormat = New StringFormat()
        Dim g As Graphics = Nothing
        Dim str As String = String.Empty
        Dim f As Font = New Font(FontFamily.GenericSansSerif, 18, FontStyle.Regular, GraphicsUnit.Point)
        Dim bounds As Rectangle = Windows.Forms.Screen.PrimaryScreen.WorkingArea
        format.Alignment = StringAlignment.Center
        format.FormatFlags = StringFormatFlags.NoWrap
        format.LineAlignment = StringAlignment.Center
        format.Trimming = StringTrimming.Word

        str = MessageAlert
        ' Placeholders are filled at draw time: $MINUTESLEFT$ with the minutes to PlayUntil,
        ' and $APPLICATION$ with Name in proper case, e.g. "CHESS" becomes "Chess".
        str = Replace(str, "$MINUTESLEFT$", DateDiff(DateInterval.Minute, Now, PlayUntil).ToString())
        str = Replace(str, "$APPLICATION$", StrConv(Name.ToLower, VbStrConv.ProperCase))

        Dim desktopDC As IntPtr = GetDC(IntPtr.Zero)
        Try
            g = Graphics.FromHdc(desktopDC)
            Try
                g.FillRectangle(Brushes.Red, bounds.X, bounds.Y, bounds.Width, bounds.Height)
                g.DrawString(str, f, Brushes.Gold, (bounds.Width / 2), (bounds.Height / 2), format)
            Catch ex As Exception
                valviRel.Tools.Globals.Messages.LogMessage(ex, Me.GetType.ToString & ".DrawTxt")
            Finally
            End Try

        Catch ex As Exception
            valviRel.Tools.Globals.Messages.LogMessage(ex, Me.GetType.ToString & ".DrawTxt")
        Finally
            ' Holds the timer thread for two seconds before the Graphics object is disposed and the
            ' device context released.
            System.Threading.Thread.Sleep(2000)
            If Not IsNothing(g) Then g.Dispose()
            ReleaseDC(IntPtr.Zero, desktopDC)
            f.Dispose() : format.Dispose()
        End Try


    End Sub


End Class
